/*
 * Converts a V34 device management backup record into the V711 form. ConvertItem only makes sure
 * the ref destination exists, creating an empty V711 instance when it is null, and returns that
 * same object.
 */
using V34 = DRADEVIO.bt.psa.v4.BackupV34;
using V711 = DRADEVIO.bt.psa.v4.BackupV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV711.DeviceManagement
{
    /// <summary>
    /// CDeviceManagementInfoクラス
    /// </summary>
    /// <remarks>
    /// モデルからモデルへの変換：CDeviceManagementInfo.csを移植
    /// </remarks>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// デバイス管理情報を変換します。
        /// </summary>
        /// <param name="source">変換元のデバイス管理情報</param>
        /// <param name="dest">変換先のデバイス管理情報</param>
        /// <returns>変換先のデバイス管理情報</returns>
        public static V711.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(V34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref V711.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                // The new object is stored through the ref parameter, so the caller's variable and
                // the return value point to the same instance.
                dest = new V711.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
