/*
 * Returns the V79 backup device-management object for a V40 one. It hands back the caller's dest,
 * or builds a new V79 object when dest is null, and copies no value from source into it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.DeviceManagement
{
    /// <summary>
    /// CDeviceManagementInfo
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// ConvertItem
        /// </summary>
        /// <param name="source">source</param>
        /// <param name="dest">dest</param>
        /// <returns>Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo</returns>
        public static DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // Because dest is passed by ref, a newly created object reaches the caller both
            // through the ref argument and as the return value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
