/*
 * Turns a V322 backup device-management record into its V77 counterpart. The caller passes an
 * existing V77 object by reference, or null. The method makes sure that reference holds an object
 * and hands the same object back.
 */
using DataDefineV322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using BackupDefineV322 = DRADEVIO.bt.psa.v4.BackupV322;
using DataDefineV77 = DRADEVIO.bt.psa.v4.DataObjectV77;
using BackupDefineV77 = DRADEVIO.bt.psa.v4.BackupV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.DeviceManagement
{
    /// <summary>
    /// 装置管理情報クラスをV77に変換するクラスです。
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// CBackupDeviceManagementInfoオブジェクト生成
        /// </summary>
        /// <param name="source">変換元のCBackupDeviceManagementInfoオブジェクト</param>
        /// <param name="dest">変換先のCBackupDeviceManagementInfoオブジェクト</param>
        /// <returns>V77のCBackupDeviceManagementInfoオブジェクト</returns>
        public static BackupDefineV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(BackupDefineV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
                                                                                  ref BackupDefineV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // A null dest is replaced through the ref parameter. The caller's variable and the
            // return value then both hold the newly built object.
            if (dest == null)
            {
                dest = new BackupDefineV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            // The returned object is the one now held in dest, so a caller may keep either
            // reference.
            return dest;
        }
    }
}
