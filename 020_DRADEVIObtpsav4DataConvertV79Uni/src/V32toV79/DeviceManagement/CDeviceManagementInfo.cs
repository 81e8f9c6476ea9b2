/*
 * Produces a V79 device management backup object for a V32 one without copying any fields.
 * ConvertItem only makes sure the ref target exists, creating a new instance when it is null, and
 * returns it without reading source.
 */
using DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// アイテム単位で CBackupDeviceManagementInfo -> CDestBackupDeviceManagementInfo 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ConvertItem(CBackupDeviceManagementInfo source, 
            ref DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo(); }

            return dest;

        }

    }
}
