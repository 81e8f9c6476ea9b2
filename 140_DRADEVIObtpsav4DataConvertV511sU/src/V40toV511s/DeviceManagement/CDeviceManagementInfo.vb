' Provides the device-management backup converter from the V40 backup format to the V511s one.
Namespace V40toV511s.DeviceManagement
    ''' <summary>
    ''' デバイスマネージメント情報のデータコンバータに関するクラスです。
    ''' </summary>
    Public Class CDeviceManagementInfo

        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' When dest is Nothing, a new V511s object is created and handed back through the
            ' ByRef parameter. No field of source is read, so the result holds only the values the
            ' object already had.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
