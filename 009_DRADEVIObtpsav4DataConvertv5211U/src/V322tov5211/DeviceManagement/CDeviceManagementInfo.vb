' Produces the V5211 device-management backup object for a V322 one, creating the destination when
' the caller supplies none and returning it through both the ByRef argument and the function
' result.
Namespace V322tov5211.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' データ変換処理
    ''' </summary>
    ''' <param name="source">V322データ</param>
    ''' <param name="dest">V5211データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       ) As DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Passing Nothing makes a fresh instance here, and because dest is ByRef the caller's
        ' variable points to it too.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.BackupV5211.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With
        ' The same reference held in dest is returned, so callers may use either the result or
        ' their own argument.
        Return dest
    End Function

End Class
End Namespace
