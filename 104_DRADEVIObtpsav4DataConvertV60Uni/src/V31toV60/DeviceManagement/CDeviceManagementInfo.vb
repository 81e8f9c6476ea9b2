' Gives the caller a V6.0 backup device-management object for a V3.1 one, creating it when Nothing
' is passed.
Namespace V31toV60.DeviceManagement
Public Class CDeviceManagementInfo

#Region "Method - Public Item"
    ''' <summary>
    ''' チェンジメソッド
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">先データ</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal _
            source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        'nullなら、インスタンスを生成する
        If dest Is Nothing Then dest = New v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

        With dest

        End With

        ' dest is ByRef, so a caller that passed Nothing sees the new instance both in its
        ' variable and as the return value.
        Return dest
    End Function

#End Region

End Class
End Namespace
