using DRADEVIO.bt.psa.v4.BackupV727.MfpData.DeviceManagement;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.DeviceManagement
{
	/// <summary>
	/// デバイス管理に関するデータコンバート機能を実装するクラスです
	/// </summary>
	public class CDeviceManagementInfo
	{
		/// <summary>
		/// デバイス管理_MFPデータのデータコンバートを行います
		/// </summary>
		/// <param name="source">V40 元データ</param>
		/// <param name="dest">V4 変換後データ</param>
		/// <returns>V4 変換後データ</returns>
		public static CBackupDeviceManagementInfo ConvertItem(DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
			ref CBackupDeviceManagementInfo dest)
		{
			// Nothing is read from source. The result is either dest unchanged or a new default
			// object.
			if (dest == null)
			{
				dest = new CBackupDeviceManagementInfo();
			}

			return dest;
		}
	}
}
