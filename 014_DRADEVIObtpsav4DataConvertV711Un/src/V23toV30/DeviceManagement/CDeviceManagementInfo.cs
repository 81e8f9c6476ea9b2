namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.DeviceManagement
{
	/// <summary>
	/// V0 装置異常履歴情報（機器情報シート）クラス
	/// </summary>
	/// <remarks>
	/// V0 装置異常履歴情報（機器情報シート）クラスの形式変換処理を担当するクラス
	/// </remarks>
	public class CDeviceManagementInfo
	{

		#region ConvertItem 処理

		/// <summary>
		/// V0 装置異常履歴情報（機器情報シート）クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="source">
		/// 変換元 V0 装置異常履歴情報（機器情報シート）クラス インスタンス
		/// </param>
		/// <param name="dest">
		/// 変換後 V0 装置異常履歴情報（機器情報シート）クラス インスタンス
		/// </param>
		/// <returns>
		/// 変換後 V0 装置異常履歴情報（機器情報シート）クラス インスタンス
		/// </returns>
		/// <remarks>
		/// V0 装置異常履歴情報（機器情報シート）クラスの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
			ConvertItem(DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
				ref DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
		{
			// V0 装置異常履歴情報（機器情報シート）クラスに変換する
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, ref dest);
		}

		#endregion
	}
}
