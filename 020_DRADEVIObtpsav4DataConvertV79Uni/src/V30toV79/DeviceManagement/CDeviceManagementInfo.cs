/*
 * Supplies a V7.9 device-management common-info backup object for a V3.0 one, but the result
 * depends only on the destination passed in. A null destination is replaced, through the ref
 * parameter, by a newly constructed default object. An existing destination comes back unchanged,
 * and no field of the source is read.
 */
using v3Backup = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement;

using DRADEVIO.bt.psa.v4.DataObjectV79;
using v4Data = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.DeviceManagement
{
    /// <summary>
    ///     デバイス管理CSV共通情報リスト 変換クラス
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region publicメソッド

        /// <summary>
        ///     [ConvertItem]<br/>
        ///     処理概要 ： V3.0のデバイス管理CSV共通情報データをV7.9データに展開する
        /// </summary>
        /// 
        /// <param name="source">変換対象データ</param>
        /// <param name="dest"  >参照・変換先データ</param>
        /// 
        /// <returns>
        ///     変換データ
        /// </returns>
        public static CBackupDeviceManagementInfo ConvertItem(v3Backup.CBackupDeviceManagementInfo source,
                                            ref CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                // The new instance is written back through ref, so the caller's variable and the
                // returned value refer to the same object.
                dest = new CBackupDeviceManagementInfo();
            }
            return dest;
        }

        #endregion
    }
}
