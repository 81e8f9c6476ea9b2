' Supplies the V71 device management backup object for a conversion, creating it only when none is
' given; no field of the source is read or copied.
Imports INFRAME = DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
Namespace V32toV71.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Sub New()
            MyBase.New()
        End Sub
#Region "DeleteMe"
        ''' <summary>
        ''' デバイスライセンスをコンバートします
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As INFRAME.CBackupDeviceManagementInfo, ByRef dest As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly made object is also left in the caller's variable,
            ' and a given object is returned unchanged.
            If dest Is Nothing Then
                dest = New BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest

        End Function

#End Region

    End Class
End Namespace
