/*
 * Forwards conversion of backed-up device management info from the V23 backup format to the V30
 * backup format to the v3 library converter, passing dest by ref unchanged.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.DeviceManagement
{
	public class CDeviceManagementInfo
	{
		public static bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
		{
			return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
		}
	}
}
