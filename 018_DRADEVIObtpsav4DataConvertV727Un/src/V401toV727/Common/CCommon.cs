// Written from the V401toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using conV727Enum = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine;
using conV401Enum = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Common
{
	/// <summary>
	/// [V727]共通データ変換クラスです。
	/// </summary>
	public class CCommon
	{

		#region 公開メソッド

		/// <summary>
		/// [V401]編集フラグを[V727]編集フラグに変換します。
		/// </summary>
		/// <param name="objEditFlag">[V401]編集フラグ</param>
		/// <returns>[V727]編集フラグ</returns>
		public static conV727Enum.EEditFlag GetEditFlag(conV401Enum.EEditFlag objEditFlag)
		{
			// Each known V401 flag maps to the V727 flag of the same name.
			switch (objEditFlag)
			{
				case conV401Enum.EEditFlag.Registered:
					// 変更なし
					return conV727Enum.EEditFlag.Registered;
		

				case conV401Enum.EEditFlag.Appended:
					// データ新規追加
					return conV727Enum.EEditFlag.Appended;

				case conV401Enum.EEditFlag.Modified:
					// データ修正
					return conV727Enum.EEditFlag.Modified;

				case conV401Enum.EEditFlag.Deleted:
					// データ削除
					return conV727Enum.EEditFlag.Deleted;



				// Any unlisted value becomes Modify, so such entries are treated as changed rather
				// than dropped.
				default:
					// フラグ無指定
					return conV727Enum.EEditFlag.Modified;
			}
		}

		#endregion

	}
}
