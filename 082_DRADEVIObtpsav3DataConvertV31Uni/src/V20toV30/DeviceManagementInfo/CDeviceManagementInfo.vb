' Maps backup device-management information from the v2 backup data model onto the v3 backup
' model. Unlike the sibling converters, it goes through no intermediate v2.3 object and calls no
' other converter.
Imports V23Backup = DRADEVIO.bt.psa.v2.Backup
Imports V30Backup = DRADEVIO.bt.psa.v3.BackupV30
Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V20toV30.DeviceManagementInfo
''' <summary>
''' Holds no fields, so its single shared method keeps no state between calls and needs no instance
''' to be created.
''' </summary>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' convert v2 object to v30
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V23Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As V30Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V30Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Dim _v23Device As V30Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing
        Return _v23Device
    End Function


End Class
End Namespace
