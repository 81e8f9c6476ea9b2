/*
 * Converts V23 backup device management info to the V30 backup type by forwarding to the
 * same-named DataConvertV30 converter.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement;
using DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.DeviceManagement
{
	public class CDeviceManagementInfo
	{
		/// <summary>
		/// デバイス管理設定(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
					ConvertItem(DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo source
					, ref DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
		{
			// dest is passed by ref, so the converter may replace the caller's object; the return
			// value is handed back unchanged.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
		}
	}
}
