/*
 * Produces a V79 device-management backup object from a V322 one. It returns the caller's
 * destination, or a new empty one when none is given, and reads no field of the source.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common;
using DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement;
using DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.DeviceManagement
{
    /// <summary>
    /// デバイス管理(UnityToUnity)のデータ変換クラスです。
    /// </summary>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// 機器管理取得情報クラス デバイスを変換します。
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後のデータ</returns>
        public static BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // Because dest is passed by ref, the instance created here also lands in the caller's
            // variable, so later calls with that variable reuse the same object.
            if (dest == null)
            {
                dest = new BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }            
            return dest;
        }
    }
}
