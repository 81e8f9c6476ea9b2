Imports DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement

Namespace V322toV50.DeviceManagement
    ''' <summary>
    ''' 機器管理情報（機器管理設定制約より孫）
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary> 機器管理情報</summary>
        ''' <param name="source">[In]   ConvertItem( 機器管理情報 )</param>
        ''' <param name="dest"> [InOut]ConvertItem( 機器管理情報 )</param>
        ''' <remarks>CDeviceManagementInfo → CDeviceManagementInfo</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            '機器管理情報（機器管理設定制約より孫）
            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo()

            ' No fields are copied. The caller gets back the dest it passed in, or a new empty
            ' object.
            With dest
                'V3.2 → V5.0 はサポート対象外
            End With

            Return dest

        End Function
    End Class
End Namespace
