/*
 * Ensures a V722 device-management backup object exists and returns it; ConvertItem reads nothing
 * from the source, so a destination that is passed in comes back unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
          BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
          ref BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
                dest = new BackupV722.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            return dest;
        }
    }
}
