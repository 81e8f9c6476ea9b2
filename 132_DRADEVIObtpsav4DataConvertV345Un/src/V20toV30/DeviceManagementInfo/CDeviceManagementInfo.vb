' Declares the V20-to-V30 conversion of backed-up device management information. ConvertItem
' returns Nothing for every input and leaves the ByRef dest argument unchanged, so callers receive
' Nothing and keep whatever dest held.
Imports DataObject20 = DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DataObject30 = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DataConverterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin

Namespace V20toV30.DeviceManagementInfo


    ''' <summary>
    '''  デバイス管理情報IPフィルタリング
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

#Region "[ConvertItem]"
        ''' <summary>
        ''' デバイス管理情報IPフィルタリングデータコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換完了オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject20.CBackupDeviceManagementInfo, ByRef dest As DataObject30.CBackupDeviceManagementInfo) As DataObject30.CBackupDeviceManagementInfo
            ' Neither source nor dest is read.
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
