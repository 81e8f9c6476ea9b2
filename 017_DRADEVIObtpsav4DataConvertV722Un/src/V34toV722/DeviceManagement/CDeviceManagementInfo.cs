/*
 * Supplies the V722 device management backup object for a conversion: ConvertItem creates it when
 * the ref argument is null and otherwise keeps the object it was given.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.DeviceManagement
{
    /// <summary>
    /// デバイス管理情報
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// 要素変換処理
        /// </summary>
        /// <param name="source">対象</param>
        /// <param name="dest">出力用クラス</param>
        /// <returns>変換結果</returns>
        public static BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
            BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source
            , ref BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest
            )
        {
            // 多重取り込み対応
            if (dest == null)
            {
                // The ref parameter lets the caller's variable receive the newly created object.
                dest = new BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }
            // No field is read from source, so an existing dest comes back unchanged and a new one
            // holds only its constructor defaults.
            return dest;
        }
    }
}
