/*
 * Yields a V716 device-management backup object: ConvertItem creates one when dest is null and
 * returns dest, reading nothing from source, so no values are carried over.
 */
using DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement;
using DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }
            
            return dest;
        }

    }
}
