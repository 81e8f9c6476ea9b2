/*
 * Converts V31 device management backup info to V79. ConvertItem only makes sure a destination
 * exists, creating one when the caller passes null, and returns it; no field of the source is
 * read.
 */
using DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement;
using V31DeviceManagement = DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        #region CBackupDeviceManagementInfo
        /// <summary>
        /// CBackupDeviceManagementInfo
        /// </summary>
        /// <param name="source">CBackupDeviceManagementInfo</param>
        /// <param name="dest">CBackupDeviceManagementInfo</param>
        /// <returns>CBackupDeviceManagementInfo</returns>
        public static CBackupDeviceManagementInfo ConvertItem(V31DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            // A non-null destination is returned as it is, with nothing from the source copied
            // into it.
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }

            return dest;
        }
        #endregion
    }
}
