/*
 * Handles the device-management backup information: ConvertItem reads nothing from the source and
 * only makes sure a destination exists, creating an empty one when null is passed and returning
 * the same object it leaves in the ref argument.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.DeviceManagement
{
    /// <summary>
    /// デバイス管理のバックアップ情報を変換するためのクラスです
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// バックアップ情報データを変換する
        /// </summary>
        /// <param name="source">旧バックアップ情報</param>
        /// <param name="dest">新バックアップ情報</param>
        /// <returns>変換後バックアップ情報</returns>
        public static DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // クラスが生成されていない場合は生成します
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
