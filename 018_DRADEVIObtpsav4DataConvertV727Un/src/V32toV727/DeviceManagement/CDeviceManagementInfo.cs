/*
 * Converts device management backup data from the V32 model to the V727 model. ConvertItem makes
 * sure a destination exists: when dest is null it creates a new CBackupDeviceManagementInfo
 * through the ref parameter, and in every case it returns the dest object.
 */
using DestDeviceManagement = DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement;
using SrcDeviceManagement = DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.DeviceManagement
{
    /// <summary>
    /// デバイス設定データ変換クラス
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// デバイス設定データ変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static DestDeviceManagement.CBackupDeviceManagementInfo ConvertItem(SrcDeviceManagement.CBackupDeviceManagementInfo source, ref DestDeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
                dest = new DestDeviceManagement.CBackupDeviceManagementInfo();

            return dest;
        }
    }
}
