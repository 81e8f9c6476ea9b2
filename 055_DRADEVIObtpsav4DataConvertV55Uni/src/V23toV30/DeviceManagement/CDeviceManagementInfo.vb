Namespace V23toV30.DeviceManagement
''' <summary>
''' Converts backup device management info from BackupV23 to BackupV30, not the DataObject types
''' used by the other converters.
''' </summary>
Public Class CDeviceManagementInfo

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CDeviceManagementInfo クラスを V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">引数クラス V23</param>
    ''' <param name="dest">変換クラス V30</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成日: 2009/10/30
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Forwards source and dest unchanged. The returned V30 object is the result.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function


End Class
End Namespace
