/*
 * Maps a V401 edit flag to the V79 edit flag of the same name, so the user and track converters
 * can carry each record's edit state across.
 */
using conV79Enum = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using conV401Enum = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.Common
{
	/// <summary>
	/// [V79]共通データ変換クラスです。
	/// </summary>
	public class CCommon
	{

		#region 公開メソッド

		/// <summary>
		/// [V401]編集フラグを[V79]編集フラグに変換します。
		/// </summary>
		/// <param name="objEditFlag">[V401]編集フラグ</param>
		/// <returns>[V79]編集フラグ</returns>
		public static conV79Enum.EEditFlag GetEditFlag(conV401Enum.EEditFlag objEditFlag)
		{
			switch (objEditFlag)
			{
				case conV401Enum.EEditFlag.Registered:
					// 変更なし
					return conV79Enum.EEditFlag.Registered;
		

				case conV401Enum.EEditFlag.Appended:
					// データ新規追加
					return conV79Enum.EEditFlag.Appended;

				case conV401Enum.EEditFlag.Modified:
					// データ修正
					return conV79Enum.EEditFlag.Modified;

				case conV401Enum.EEditFlag.Deleted:
					// データ削除
					return conV79Enum.EEditFlag.Deleted;



				// Any V401 value outside the four named cases, such as a cast integer, comes out
				// as Modified instead of failing.
				default:
					// フラグ無指定
					return conV79Enum.EEditFlag.Modified;
			}
		}

		#endregion

	}
}
