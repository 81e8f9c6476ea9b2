/*
 * Forwards V23-to-V30 conversion of backed-up device management info to the v3 DataConvertV30
 * converter. The types come from the V23 and V30 backup MfpData namespaces rather than from the
 * device data objects.
 */
using SourceBackup = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement;
using DestBackup = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.DeviceManagement
{
    /// <summary>
    /// V23の機器管理情報をV30相当の機器管理情報に変換する
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// CDeviceManagementInfoからV30相当のCDeviceManagementInfoに変換する
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <param name="dest">V30データ</param>
        /// <returns>V30データ</returns>
        public static DestBackup.CBackupDeviceManagementInfo ConvertItem(SourceBackup.CBackupDeviceManagementInfo source, ref DestBackup.CBackupDeviceManagementInfo dest)
        {
            // dest is forwarded by ref, so an object the v3 converter assigns there replaces the
            // caller's reference.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
        }
    }
}
