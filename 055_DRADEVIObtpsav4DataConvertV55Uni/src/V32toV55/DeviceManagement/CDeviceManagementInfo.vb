' Converts the v32 backup device-management info to its v55 counterpart, though ConvertItem reads
' nothing from source: it only makes sure a v55 object exists and returns it.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common

Namespace V32toV55.DeviceManagement

    Public Class CDeviceManagementInfo
#Region "Method"

#Region "ConvertItem"
        ''' <summary>
        ''' Item情報を変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           ) As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object that is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest
            End With
            Return dest
        End Function
#End Region

#End Region

    End Class

End Namespace
