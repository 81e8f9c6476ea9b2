/*
 * Returns a V716 device management backup object for the V322 one it is given. It only creates the
 * destination when it is null and never reads the source.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.DeviceManagement
{
	/// <summary>
	///     CDeviceManagementInfoをCDeviceManagementInfoV716に変換
	/// </summary>
	public class CDeviceManagementInfo
	{
        public static BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
	        BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
	        ref BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
	    {
		    // 変換先のインスタンスの作成
		    if (dest == null)
		    {
			    dest = new BackupV716.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
		    }

		    return dest;
	    }
	}
}
