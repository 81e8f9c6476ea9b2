namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.UserAuth
{
	using DRADEVIO.bt.psa.v2.DataObjectV23;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
	using DRADEVIO.bt.psa.v3.DataObjectV30;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

	/// <summary>
	/// V0 ユーザー別情報クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 ユーザー別情報クラスの形式変換処理を担当するクラス
	/// </remarks>
	public class CUser
	{
		#region CreateCollection 処理

		/// <summary>
		/// V0 ユーザー別情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="sourceList">変換元 ユーザー別情報クラス コレクション インスタンス</param>
		/// <returns>変換後ユーザー別情報 コレクションクラス インスタンス</returns>
		/// <remarks>
		/// V0 ユーザー別情報クラスのコレクション クラスの型の 形式変換を行い
		/// する変換後のコレクションを新規作成し返却する
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
				CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
																sourceList)
		{
			// This converts only as far as V30, and the returned collection is a V30 type. No step
			// to V711 is made here.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
		}

		#endregion

		#region MoveCollection 処理

		/// <summary>
		/// V0 ユーザー別情報クラス コレクション  コピー処理メソッド
		/// </summary>
		/// <param name="sourceList">変換元 ユーザー別情報クラス コレクション インスタンス</param>
		/// <param name="destList">変換後   ユーザー別情報クラス コレクション インスタンス</param>
		/// <param name="intStartIndex">開始位置</param>
		/// <returns>処理数をint型で返却</returns>
		/// <exception cref="DRADEVIO.psa.app.DataConvertV0.UnityToUnity.CValidInvalidException">
		/// 変換不要コレクションに対して処理を行った。
		/// </exception>
		/// <remarks>
		/// V0 ユーザー別情報クラスのコレクション の形式変換を行い
		/// 変換後のコレクション にコピーを行い コピー数を返却する。
		/// </remarks>
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList,
					ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
		{
			// The start index and the count returned follow the rules of the V23 to V30
			// MoveCollection. destList may be replaced through ref.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(
																							sourceList, ref destList, intStartIndex);
		}

		#endregion

		#region ConvertItem 処理

		/// <summary>
		/// V23形式ユーザー別情報形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23User認証設定情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0User認証設定情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別情報クラス インスタンス</returns>
		/// <remarks>
		/// V0ユーザー別情報クラスの型の 形式変換を行う
		/// 現物に合わせてUnity同士は変換を行わない変更事項を受け変更
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
			ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source,
				DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo dest)
		{
			// V30の形式に変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
		}

		#endregion

		#region ConvertList 処理

		/// <summary>
		/// V23形式ユーザー別設定 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23User認証設定List情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0User認証設定List情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別設定クラス インスタンス</returns>
		/// <remarks>
		/// V0ユーザー別設定リストの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
			ConvertAuthUserSetting
			(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest)
		{
			// V0のListに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
																		source, ref dest);
		}
		#endregion
		#region ConvertTypeCounter 処理

		/// <summary>
		/// V23形式ユーザー別情報集計機能別枚数情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23User認証集計CounterクラスList情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0User認証集計CounterクラスList情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別情報集計枚数機能別List情報クラス インスタンス</returns>
		/// <remarks>
		/// V0集計Counterクラス List の型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// V0のListに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
		}

		#endregion
		#region ConvertSizeCounter 処理

		/// <summary>
		/// V23形式ユーザー別情報用紙サイズ機能別情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23User認証集計CounterクラスList情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0User認証集計CounterクラスList情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別情報集計枚数機能別List情報クラス インスタンス</returns>
		/// <remarks>
		/// V0集計Counterクラス List の型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			ConvertSizeCounter(
				DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
				ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// V0のListに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
		}
		#endregion
	} // class
} // namespace
