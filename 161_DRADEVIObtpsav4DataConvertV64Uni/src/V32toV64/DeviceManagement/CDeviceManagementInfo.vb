' Converts the device-management section of a backup, following the ConvertItem pattern of the
' other V32toV64 classes: it makes sure a V64 destination exists and returns it.
Namespace V32toV64.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "変換"
        ''' <summary>
        ''' デバイス管理情報　変換処理
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <param name="dest">変換後ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           ) As DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            'インスタンスの作成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created instance also reaches the caller's variable.
                ' An instance that is passed in is returned as it is, and no field is read from
                ' source.
                dest = New DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                '変換後のデータを返却
                Return dest
            End With

        End Function
#End Region
       
    End Class

End Namespace
