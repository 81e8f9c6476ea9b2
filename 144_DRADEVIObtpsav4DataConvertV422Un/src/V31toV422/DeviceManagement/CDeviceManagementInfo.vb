' Provides the v3.1 to v4.22 conversion step for backed-up device-management info, following the
' same ByRef pattern as the other ConvertItem converters.
Option Explicit On 
Option Strict On


Imports v3_31PACKAGE = DRADEVIO.bt.psa.v3.BackupV31
Imports v442PACKAGE = DRADEVIO.bt.psa.v4.BackupV422
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV422.UserAuth

Namespace V31toV422.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 変換: v3.1→v42202
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3_31PACKAGE.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v442PACKAGE.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As v442PACKAGE.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' When the caller passes Nothing, a new target is created and stored back through the
            ' ByRef parameter, so the argument and the return value refer to the same object.
            If dest Is Nothing Then
                dest = New v442PACKAGE.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function

    End Class
End Namespace
