/*
 * Supplies the V722 backup device management object for one item of a V322-to-V722 conversion. The
 * result is the caller's dest as given, or, when dest is null, a new object that is also stored
 * back through the ref parameter, so the caller and the return value share one instance.
 */
using DRADEVIO.bt.psa.v4.BackupV722.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        #region Internal Methods

        /// <summary>
        /// 1要素の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換したデータ</returns>
        public static CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }

            return dest;
        }
        #endregion
    }
}
