/*
 * Carries a device-management backup record from the V40 backup model to the V711 one. ConvertItem
 * returns the caller's destination record, first creating an empty V711 record when none was
 * passed.
 */
using V40Backup = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement;
using V711Backup = DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        /// <summary>
        ///データ件数情報のデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるデータ件数情報</param>
        /// <param name="dest">受渡し先となるデータ件数情報</param>
        /// <returns>移送されたデータ件数情報</returns>
        public static V711Backup.CBackupDeviceManagementInfo ConvertItem(V40Backup.CBackupDeviceManagementInfo source, ref V711Backup.CBackupDeviceManagementInfo dest)
        {
            // Because dest is passed by ref, a record created here also reaches the caller's
            // variable, not only the return value.
            if (dest == null)
            {
                dest = new V711Backup.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
