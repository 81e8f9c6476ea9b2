' Converter for V52 backup device-management information: ConvertItem creates the destination when
' the caller passes Nothing and returns it, and no field of the source is read.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.BackupV52
Imports DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement

Namespace V30tov52.DeviceManagement

    Public Class CDeviceManagementInfo

#Region " ConverItem "

        ''' <summary>
        ''' リスト要素の変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a caller passing a variable gets the new object in that
            ' variable as well as in the return value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
