namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV30.Address
{
	/// <summary>
	/// V0 アドレス帳 省略名称情報クラス 変換クラス
	/// </summary>
	/// <remarks>
	/// V0 アドレス帳 省略名称情報クラス の形式変換処理を担当するクラス
	/// </remarks>
	public class CAbbr
	{
		#region CreateCollection 処理

		/// <summary>
		/// V0 アドレス帳 省略名称情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="sourceList">変換元 アドレス帳 省略名称情報クラス コレクション インスタンス</param>
		/// <returns>変換後アドレス帳 省略名称情報 コレクションクラス インスタンス</returns>
		/// <remarks>
		/// V0 アドレス帳 省略名称情報クラスのコレクション クラスの型の 形式変換を行い
		/// する変換後のコレクションを新規作成し返却する
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
				CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
																sourceList)
		{
			// Unlike the V23toV711 CAbbr, this stops at V30 and returns the V30 collection
			// directly.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
		}


		#endregion

		#region MoveCollection 処理

		/// <summary>
		/// V0 アドレス帳 省略名称情報クラス コレクション  コピー処理メソッド
		/// </summary>
		/// <param name="sourceList">変換元 アドレス帳 省略名称情報クラス コレクション インスタンス</param>
		/// <param name="destList">変換後   アドレス帳 省略名称情報クラス コレクション インスタンス</param>
		/// <param name="intStartIndex">開始位置</param>
		/// <returns>処理数をint型で返却</returns>
		/// <exception cref="DRADEVIO.psa.app.DataConvertV0.UnityToUnity.CValidInvalidException">
		/// 変換不要コレクションに対して処理を行った。
		/// </exception>
		/// <remarks>
		/// V0 アドレス帳 省略名称情報クラスのコレクション の形式変換を行い
		/// 変換後のコレクション にコピーを行い コピー数を返却する。
		/// </remarks>
		public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList,
					ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// The start position, the count and any exception are those of the V23 to V30
			// converter. The V23toV711 version of this method converts through CreateCollection
			// first.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(
																							sourceList, ref destList, intStartIndex);
		}


		#endregion

		#region ConvertItem 処理

		/// <summary>
		/// V0 アドレス帳 省略名称情報クラス 形式変換処理メソッド
		/// </summary>
		/// <param name="source">変換元 V0アドレス帳 省略名称情報クラス インスタンス</param>
		/// <param name="dest">変換後 V0アドレス帳 省略名称情報クラス インスタンス</param>
		/// <returns>変換後 V0アドレス帳 省略名称情報クラス インスタンス</returns>
		/// <remarks>
		/// V0アドレス帳 省略名称情報クラスの型の 形式変換を行う
		/// 궻 DOM属性部値は変換せずに返却
		/// </remarks>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr ConvertItem(
				DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source,
				ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr dest)
		{
			// dest is passed straight through by ref. No V711 step follows.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
		}

		#endregion
	}// class
}// namespace
