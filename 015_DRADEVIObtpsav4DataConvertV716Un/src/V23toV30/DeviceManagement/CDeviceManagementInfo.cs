/// <summary>
/// CDeviceManagementInfo クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.DeviceManagement
{
    /// <summary>
    /// [デバイス管理情報] データ変換
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region パブリック メソッド
        /// <summary>
        /// [デバイス管理情報] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
            DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // Forwards unchanged to the v3 library's V23-to-V30 device management converter. These
            // types come from the backup namespaces rather than the device data objects, and dest
            // goes by ref, so a replacement made there reaches the caller.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
        }
        #endregion
    }
}
