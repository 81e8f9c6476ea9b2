/*
 * ConvertItem ensures a V716 device management backup object exists, creating one when dest is
 * null, and returns it without reading anything from the V32 source.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        public static DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
            DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
