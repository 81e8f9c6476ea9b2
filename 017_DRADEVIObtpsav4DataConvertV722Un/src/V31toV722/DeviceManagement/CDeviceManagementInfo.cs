/*
 * Returns the caller's device management backup, or a new empty one when dest is null; nothing is
 * read from the V31 source.
 */
using DRADEVIO.bt.psa.v4.BackupV722.MfpData.DeviceManagement;
using V31 = DRADEVIO.bt.psa.v3.BackupV31.MfpData;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static CBackupDeviceManagementInfo ConvertItem(V31.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null) dest = new CBackupDeviceManagementInfo();

            return dest;
        }
    }
}
