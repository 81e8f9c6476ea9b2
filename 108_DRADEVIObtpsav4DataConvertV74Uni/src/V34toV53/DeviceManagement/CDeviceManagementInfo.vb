' Supplies the V34-to-V53 backup conversion with a V53 device management object: the caller's dest
' is used as it is, or created when it is Nothing, and then returned.
Namespace V34toV53.DeviceManagement

    Public Class CDeviceManagementInfo
#Region "Methods"

        '----------------------------------------------------------------------------------------------------------------------
        '説明  : 項目のコピーを行います。
        '引数   :source : コピー元アイテム
        '       :dest : コピー先アイテム
        '戻り値 : コピー先アイテム
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also replaces the caller's variable,
            ' so the return value and dest refer to the same instance; an existing dest is
            ' returned unchanged.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest

        End Function


#End Region

    End Class

End Namespace
