' Converts the backup device-management section from V30 to V53 by making sure a V53 target object
' exists and returning it; no field of the source is read.
Namespace V30toV53.DeviceManagement
    ''' <summary>
    ''' DeviceManagementInfoクラスのV53変換用処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' バックアップ用CBackupDeviceManagementInfoクラスのV53変換用処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>CBackupDeviceManagementInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                  ) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so when the caller passes Nothing the new object is stored in the
            ' caller's variable as well as returned. An existing object is returned as it was
            ' passed.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With

            Return dest
        End Function
    End Class

End Namespace
