' Produces the V53 device-management backup object for a V32 one. ConvertItem reuses the caller's
' dest, or creates one when dest is Nothing, writes it back through ByRef and returns the same
' reference. The With block assigns nothing, so the result carries only the V53 constructor's or
' the caller's values.
Namespace V32toV53.DeviceManagement
    ''' <summary>
    ''' 機器情報のシリアライズ処理機能
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        '--------------------------------------------------------------------------------------------------'
        ' Version53用                                                                                      '
        '--------------------------------------------------------------------------------------------------'
        ''' <summary>
        ''' To V53
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With

            Return dest
        End Function

    End Class

End Namespace
