/*
 * Supplies the per-record step that turns a v3 backup device-management record into its v4
 * counterpart. ConvertItem always ends with a non-null v4 record: it creates one only when the
 * caller's ref variable is null, and otherwise keeps the instance handed in.
 */
using DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement;
using DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.DeviceManagement
{
    /// <summary>
    /// CDeviceManagementInfo
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region データ変換

        #region データバックアップ
        /// <summary>
        /// 1件ごとのデータ変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.BackupV711.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            // Because dest is passed by ref, the caller's variable and this return value are the
            // same object.
            return (dest);
        }
        #endregion
        #endregion
    }
}
