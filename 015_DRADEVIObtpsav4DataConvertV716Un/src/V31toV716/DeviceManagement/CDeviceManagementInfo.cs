/*
 * Supplies the V716 device management backup object: ConvertItem creates a new one when dest is
 * null, returns it and reads nothing from source, so the result carries no source values.
 */
using BackupV31 = DRADEVIO.bt.psa.v3.BackupV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// バックアップデータを作成する。
        /// </summary>
        /// <param name="source"></param>    
        /// <returns>流し込むバックアップオブジェクト</returns>
        public static BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest is null)
            {
                dest = new BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            // The returned object is the one held in dest, new or passed in unchanged.
            return dest;
        }
    }
}
