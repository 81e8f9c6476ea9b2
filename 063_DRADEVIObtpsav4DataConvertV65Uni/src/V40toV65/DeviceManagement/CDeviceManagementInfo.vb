' Turns a BackupV40 device-management backup record into its BackupV65 counterpart, creating the
' destination when the caller passes none.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace V40toV65.DeviceManagement
Public Class CDeviceManagementInfo

#Region "Convert"
    ''' <summary>
    ''' CDeviceManagementInfoのコンバート処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                        ByRef dest As BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, the caller's variable receives the new object. The With block
        ' assigns nothing, so no value from source is carried across.
        If dest Is Nothing Then
            dest = New BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
