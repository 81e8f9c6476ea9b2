/*
 * ConvertItem reads nothing from source; it only makes sure a V711 device-management object
 * exists, creating one when dest is null, and returns it.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.DeviceManagement
{
public class CDeviceManagementInfo
{
    public static DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
    {
        if (dest == null) dest = new DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo();

        return dest;
    }

}
}
