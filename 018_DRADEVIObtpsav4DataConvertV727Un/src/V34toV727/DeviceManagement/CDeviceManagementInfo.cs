namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.DeviceManagement
{
    // デヴァイス管理情報
    // Device Management Information
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// デヴァイス管理情報設定の変換
        /// Conversion of device management information settings
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            if (dest == null)
            {
                // No fields are copied yet. The result is either the dest passed in, unchanged, or
                // a newly created default object.
                dest = new BackupV727.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            return dest;
        }

    }
}
