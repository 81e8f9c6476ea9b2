' Produces the V6.4 backup device-management record for a V3.4 one. ConvertItem reuses the
' caller's destination, or creates one when it is Nothing and writes it back through the ByRef
' parameter, then returns it. The With block assigns no fields, so nothing is read from the
' source.
Namespace V34toV64.DeviceManagement
    ''' <summary> 機器管理情報クラス </summary>
    Public Class CDeviceManagementInfo

#Region "データ変換関数"

        '----------------------------------------------------------------------
        ' <summary>
        ' XMLデータクラス変換関数
        ' </summary>
        ' <param name="Source">変換元データクラス</param>
        ' <param name="Dest">変換先データクラス：（V6.4）</param>
        ' <returns>CBackupDeviceManagementInfo:変換先データクラス</returns>
        ' <remarks></remarks>
        '----------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
            End With

            Return dest

        End Function

#End Region

    End Class
End Namespace
