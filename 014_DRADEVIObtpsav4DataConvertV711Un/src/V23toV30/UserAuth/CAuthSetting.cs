namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.UserAuth
{
	/// <summary>
	/// V0 認証設定情報クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 認証設定情報クラス の形式変換処理を担当するクラス
	/// </remarks>
	public class CAuthSetting
	{
		#region ConvertItem 処理

		/// <summary>
		/// V0 認証設定情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0 認証設定情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0 認証設定情報クラス インスタンス</param>
		/// <returns>変換後 V0 認証設定情報クラス インスタンス</returns>
		/// <remarks>
		/// V0 認証設定情報クラスの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
			ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting dest)
		{
			// V0の認証設定情報に変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
		}

		#endregion
		#region ConvertList 処理

		/// <summary>
		/// V23形式認証設定情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0 認証設定情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0 認証設定情報クラス インスタンス</param>
		/// <returns>変換後 V0 認証設定情報クラス インスタンス</returns>
		/// <remarks>
		/// V0のListの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// V0のリストに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
		}

		#endregion
	} // class
} // namespace
