/*
 * Supplies the destination device-management backup object for the V34-to-V77 conversion. When the
 * ref argument is null it creates one, so the caller both holds and receives the same instance.
 */
using DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static CBackupDeviceManagementInfo ConvertItem(BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }
            
            return dest;
        }
    }
}
