/*
 * Makes sure a V77 device-management backup object is available: ConvertItem creates an empty
 * CBackupDeviceManagementInfo when the caller's ref argument is null, otherwise keeps the caller's
 * object, and returns that same reference, so the caller's variable and the return value refer to
 * one object.
 */
using DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement;
using V40DeviceManagement = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77.DeviceManagement
{
    /// <summary>
    /// 機器管理情報移送用クラス
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// CBackupDeviceManagementInfo移送関数
        /// </summary>
        /// <param name="source">移送元</param>
        /// <param name="dest">移送先</param>
        /// <returns></returns>
        public static CBackupDeviceManagementInfo ConvertItem(V40DeviceManagement.CBackupDeviceManagementInfo source, ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
