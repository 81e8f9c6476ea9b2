/*
 * ConvertItem makes sure a device-management backup destination exists. A null reference is
 * replaced with a new instance, and the new or existing instance is returned as passed in. No
 * fields are copied from the source.
 */
using BackupV3_V31 = DRADEVIO.bt.psa.v3.BackupV31;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static CBackupDeviceManagementInfo ConvertItem(BackupV3_V31.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
