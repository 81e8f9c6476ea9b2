/*
 * Provides the V3.4 to V7.16 conversion step for backup device management info. It only ensures a
 * destination exists: it creates one when null and returns it. It reads nothing from the source.
 */
using DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement;
using DRADEVIO.bt.psa.v4.BackupV716.MfpData;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        #region 機器管理情報独自定義変換Static関数群

        /// <summary>
        /// V3.4の機器管理情報をV7.16へ変換
        /// </summary>
        /// <param name="source">変換元V3.4の機器管理情報</param>
        /// <returns>変換後V7.16機器管理情報</returns>
        public static CBackupDeviceManagementInfo ConvertItem(BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref CBackupDeviceManagementInfo dest)
        {
            // 指定なし
            if (dest == null)
            {
                // 変換先インスタンス生成
                dest = new CBackupDeviceManagementInfo();
            }
            return dest;
        }

        #endregion
    }
}
