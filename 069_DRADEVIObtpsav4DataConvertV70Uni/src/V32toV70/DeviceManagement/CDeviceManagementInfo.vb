' Supplies the V7.0 backup device-management object for the V3.2-to-V7.0 conversion. It returns
' the caller's destination object, and creates a new default instance first when the caller passes
' none.
Imports SourceV32 = DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
Imports SourceV70 = DRADEVIO.bt.psa.v4.BackupV70.MfpData.DeviceManagement

Namespace V32toV70.DeviceManagement

    ''' <summary>デバイス管理情報のデータバージョンを変換するクラスです。（Unity：V3.2→V7.0）</summary>
    Public Class CDeviceManagementInfo

#Region "生成・破棄"

        ' (なし)

#End Region

#Region "変換"

        ''' <summary>デバイス管理情報V3.2を、デバイス管理情報V7.0にコピーする</summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks>
        ''' 追加されたデータ項目には初期値をコピーする。
        ''' </remarks>
        Public Shared Function ConvertItem(source As SourceV32.CBackupDeviceManagementInfo, ByRef dest As SourceV70.CBackupDeviceManagementInfo) As SourceV70.CBackupDeviceManagementInfo


            'コピー先の生成
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives the new instance, not
                ' only the return value.
                dest = New SourceV70.CBackupDeviceManagementInfo()
            End If

            ' An existing dest passed in comes back as the same object, with no fields changed
            ' here.
            Return dest
        End Function

#End Region

    End Class

End Namespace
