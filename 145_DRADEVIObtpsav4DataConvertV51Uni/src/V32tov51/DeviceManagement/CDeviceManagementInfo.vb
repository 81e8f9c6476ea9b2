Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V32tov51.DeviceManagement
    '*******************************************************************
    '* @file    CDeviceManagementInfo
    '* @brief   CDeviceManagementInfo class.
    '* @date    $Date:: 2013-08-29 15:55:52 +0900#$ (Create Date)
    '* $LastChangedRevision: $ (Last Change Revision)
    '*******************************************************************

    Public Class CDeviceManagementInfo

        ''********************************************************************
        '' <Method>			ConvertItem
        '' <Summary>		Stores the BackupDeviceManagementInfo(V32)-BackupDeviceManagementInfo(V51) conversion data into the specified object from V51. 
        ''                  A new instance is created if there is no specified object.
        '' <Arguments>		[in]source : A Source instance
        ''                  [out]dest : A destination instance
        '' <Returns>		A destination instance is returned.
        '' <Exception>		
        '' <Creator>     V32 To V51
        '' <Create>		V32 To V51
        ''*******************************************************************
        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a new instance created here is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            Else
            End If

            ' No field is taken from source. The returned object holds only what dest already had
            ' or what its constructor set.
            With dest

            End With

            Return dest
        End Function

    End Class

End Namespace
