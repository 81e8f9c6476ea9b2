/*
 * Returns a 7.11 device management backup object for a 3.1 one without copying any data; source is
 * never read.
 */
using BaseV71j = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CCommonTimeAccessValue;
using BaseV71t = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using BaseV71s = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using BaseV71b = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.DeviceManagement
{
    /// <summary>
    /// DeviceManagementInfo情報
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// データの変換
        /// </summary>
        /// <param name="source">元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // When the caller passes null, a new default instance is created and stored back
            // through the ref. Otherwise dest is returned as it came in, with no field changed.
            if (dest == null)
            {
                dest = new v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }
    }
}
