/*
 * Turns a V322 device management backup record into its V727 counterpart through one static
 * method, which makes sure a destination object exists and returns it, so callers may pass either
 * null or an existing V727 instance.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322;
using DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.DeviceManagement
{
    /// <summary>
    /// 本体アプリ 機材情報の変換
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region データ変換メソッド

        /// <summary>
        /// CBackupDeviceManagementInfo(１対１変換用) 変換メソッド(１対１変換用)
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換した値</returns>
        public static BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Because dest is passed by ref, the caller's variable also points at this new
                // instance.
                dest = new BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
        #endregion
    }
}
