namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.UserAuth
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
		/// <param name="dest">変換後 V711認証設定情報クラス インスタンス</param>
		/// <param name="IsMonochrome">モノクロ機種かどうか</param>
		/// <returns>変換後 V0 認証設定情報クラス インスタンス</returns>
		/// <remarks>
		/// V0 認証設定情報クラスの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting
			ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source,
						ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
		{
			// This intermediate starts as null and is filled by the V20 to V23 step through ref.
			// Its value then becomes the source for the V23 to V30 step.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting objV23AuthSetting = null;
			// This intermediate is filled by the V23 to V30 step. Only the V30 to V711 step
			// receives IsMonochrome, which is why that flag is not passed to the earlier hops.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting V30AuthSetting = null;
						
			// V0の認証設定情報に変換
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(
				DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref objV23AuthSetting), ref V30AuthSetting), ref dest, IsMonochrome);
		}

		#endregion

		#region ConvertList 処理

		/// <summary>
		/// V20形式認証設定情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0 認証設定情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0 認証設定情報クラス インスタンス</param>
		/// <returns>変換後 V0 認証設定情報クラス インスタンス</returns>
		/// <remarks>
		/// V0のListの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
						ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// V0のリストに変換
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objV23AuthSetting = null;
			// The V23 and V30 domain info objects exist only between the hops. The caller sees
			// nothing but the V711 dest.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo V30AuthSetting = null;

			// The order has to stay V20 to V23 to V30 to V711, because each converter accepts only
			// the type that the previous one produced.
			return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(
				DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref objV23AuthSetting), ref V30AuthSetting)
				, ref dest);
		}

		#endregion
	} // class
} // namespace
