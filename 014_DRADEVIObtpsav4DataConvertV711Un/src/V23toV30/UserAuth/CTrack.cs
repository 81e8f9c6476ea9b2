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
	public class CTrack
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
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
				CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
																sourceList)
		{
			// This path stops at V30, so the collection returned here is a V30 collection and has
			// not been carried on to V711. Callers that need V711 must convert it further.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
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
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
										sourceList,
					ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection destList,
						int intStartIndex)
		{
			// The call is delegated unchanged. The start position and the returned count come from
			// the V23 to V30 MoveCollection, and destList is filled through ref.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(
																							sourceList, ref destList, intStartIndex);
		}

		#endregion

		#region ConvertItem 処理

		/// <summary>
		/// V23形式ユーザー別情報形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23Track認証設定情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0Track認証設定情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別情報クラス インスタンス</returns>
		/// <remarks>
		/// V0ユーザー別情報クラスの型の 形式変換を行う
		/// 現物に合わせてUnity同士は変換を行わない変更事項を受け変更
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
			ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source,
				DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo dest)
		{
			// V30の形式に変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
		}
  
		#endregion

		#region ConvertList 処理

		/// <summary>
		/// V23形式ユーザー別設定 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23Track認証設定List情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0Track認証設定List情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別設定クラス インスタンス</returns>
		/// <remarks>
		/// V0ユーザー別設定リストの型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			// V0のListに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
		}
		#endregion
		#region ConvertTypeCounter 処理

		/// <summary>
		/// V23形式ユーザー別情報集計機能別枚数情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23Track認証集計CounterクラスList情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0Track認証集計CounterクラスList情報クラス インスタンス</param>
		/// <returns>変換後 V0 ユーザー別情報集計枚数機能別List情報クラス インスタンス</returns>
		/// <remarks>
		/// V0集計Counterクラス List の型の 形式変換を行う
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
						ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// V0のListに変換
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
		}

		#endregion
		#region ConvertSizeCounter 処理

		/// <summary>
		/// V23形式ユーザー別情報用紙サイズ機能別情報 List  形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V23Track認証集計CounterクラスList情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0Track認証集計CounterクラスList情報クラス インスタンス</param>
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
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
		}
		#endregion
	} // class
} // namespace
