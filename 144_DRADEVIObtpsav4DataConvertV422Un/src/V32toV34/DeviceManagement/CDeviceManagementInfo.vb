Imports V32 = DRADEVIO.bt.psa.v3
Imports V34 = DRADEVIO.bt.psa.v4

Namespace V32toV34.DeviceManagement

    ''' <summary>
    ''' DeviceManagement変換クラスv34
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''    2012/03/07 v3.4 [V42]
    ''' </history>
    Public Class CDeviceManagementInfo

#Region "コンバート"

        ''' <summary>
        ''' CBackupDeviceManagementInfoクラス（v32->v34）
        ''' </summary>
        ''' <param name="source">コンバート元データ（v32)</param>
        ''' <param name="dest">コンバート後データ（v34)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/03/07 v3.4 [V42]
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As V32.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the object created here also replaces the caller's Nothing,
            ' so the caller and the return value refer to the same instance.
            If dest Is Nothing Then
                dest = New V34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Dim objDeviceManagementInfo As V34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo = dest

            ' The block sets nothing, so a dest passed in keeps its existing values and a new one
            ' keeps its defaults.
            With objDeviceManagementInfo

                ''//バックアップ/リストア対象外2012/3/7 v3.4 [V42]
            End With
            ' Returns the same reference held in dest, not a copy.
            Return dest
        End Function

#End Region

    End Class

End Namespace
