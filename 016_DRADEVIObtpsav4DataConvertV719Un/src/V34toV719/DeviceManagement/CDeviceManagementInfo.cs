/*
 * Gives back a V7.19 device-management backup object for a V3.4 one without carrying any value
 * over, since the source is never read.
 */
using DRADEVIO.bt.psa.v4.BackupV719.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.DeviceManagement
{
    /// <summary>
    /// 履歴管理情報
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region メソッド

        /// <summary>
        /// CBackupDeviceManagementInfo変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCBackupDeviceManagementInfoオブジェクト</returns>
        public static CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            // A destination the caller supplies is returned untouched. Only a null destination is
            // replaced, by a new empty object, through the ref parameter.
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }

            return dest;
        }

        #endregion
    }
}
