/*
 * Converts device management backup info from v32 to v711.
 */
using v711 = DRADEVIO.bt.psa.v4.BackupV711;
using v32 = DRADEVIO.bt.psa.v3.BackupV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// 1件のコンバート
        /// </summary>
        /// <param name="source">元</param>
        /// <param name="dest">先</param>
        /// <returns>先</returns>
        public static v711.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(v32.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref v711.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // No field is read from the source. The call only makes sure a destination object
            // exists and returns it, creating an empty one when null was passed.
            if (dest == null)
            {
                dest = new v711.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }
            return dest;
        }

    }
}
