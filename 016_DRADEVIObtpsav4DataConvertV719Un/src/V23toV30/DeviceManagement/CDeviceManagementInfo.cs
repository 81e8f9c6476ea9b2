/*
 * Converts backup device-management info from the V23 backup model to the V30 backup model, within
 * the V4 namespace, by forwarding to the V3 V23toV30 DeviceManagement converter.
 */
using V23 = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement;
using V30Data = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.DeviceManagement
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //====================================================================

    #region CDeviceManagementInfo

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CDeviceManagementInfo
    {
        #region ConvertItem

        /// <summary>
        /// CDeviceManagementInfo変換処理
        /// </summary>
        /// <param name="source">V23.CBackupDeviceManagementInfo系</param>
        /// <param name="dest">V30.CBackupDeviceManagementInfo系</param>
        /// <returns>V30.CBackupDeviceManagementInfo系</returns>
        public static V30Data.CBackupDeviceManagementInfo ConvertItem(V23.CBackupDeviceManagementInfo source, ref V30Data.CBackupDeviceManagementInfo dest)
        {
            // Arguments pass through untouched. dest is by ref, so the caller's variable holds any
            // object the V3 converter assigns, and the return value is that converter's result.
            return V30.CDeviceManagementInfo.ConvertItem(source, ref dest);
        }
        #endregion
    }
    #endregion
}
