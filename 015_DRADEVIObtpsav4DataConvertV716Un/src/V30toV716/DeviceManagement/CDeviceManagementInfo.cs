/*
 * Supplies the device-management step of the backup conversion, which reads nothing from the older
 * object and only makes sure a newer destination object exists.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.DeviceManagement
{
    /// <summary>
    /// 装置情報のコレクションクラスのCDataconvert
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region "Public static method"

        /// <summary>
        /// 装置情報を最新データに変換(最新データが存在しない場合は新規)
        /// </summary>
        /// <param name="source">変換するデータ</param>
        /// <param name="dest">変換先のデータ</param>
        /// <returns>変換後のデータ</returns>
        public static bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
            DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref DRADEVIO.bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // An existing dest is returned unchanged; a null one is replaced with a new empty
            // object, which also reaches the caller through ref.
            if ((dest == null))
            {
                dest = new bt.psa.v4.BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }

        #endregion
    }  // end class 
}
