/*
 * Supplies the destination device management object for a conversion, creating an empty one when
 * the caller passes null and handing back that same reference.
 */
using DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727.DeviceManagement
{
    /// <summary>
    /// デバイス管理用の変換クラス
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// デバイス管理の構成変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>デバイス管理の構成</returns>
        public static CBackupDeviceManagementInfo ConvertItem(v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            // Because dest is passed by ref, the caller's variable also points at the new object,
            // the same one that is returned.
            if (dest == null) dest = new CBackupDeviceManagementInfo();

            return dest;
        }
    }
}
