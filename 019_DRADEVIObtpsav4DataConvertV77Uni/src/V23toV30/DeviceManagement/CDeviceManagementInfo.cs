/*
 * Forwards V23 device management backup info to the DataConvertV30 converter, passing dest by
 * reference so any object that converter assigns reaches the caller.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.DeviceManagement
{
	public class CDeviceManagementInfo
	{
		public static DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo source, ref DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
		}
	}
}
