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
			// Each known V401 flag maps to the V79 flag of the same name.
			switch (objEditFlag)
			{
				case conV401Enum.EEditFlag.None:
					// 変更なし
					return conV79Enum.EEditFlag.None;
		
				case conV401Enum.EEditFlag.NoManagement:
					// 管理対象外
					return conV79Enum.EEditFlag.NoManagement;

				case conV401Enum.EEditFlag.Add:
					// データ新規追加
					return conV79Enum.EEditFlag.Add;

				case conV401Enum.EEditFlag.Modify:
					// データ修正
					return conV79Enum.EEditFlag.Modify;

				case conV401Enum.EEditFlag.Delete:
					// データ削除
					return conV79Enum.EEditFlag.Delete;

				case conV401Enum.EEditFlag.ValueChange:
					// オブジェクト内の値のみ変更
					return conV79Enum.EEditFlag.ValueChange;

				case conV401Enum.EEditFlag.PropChange:
					// プロパティのみ変更
					return conV79Enum.EEditFlag.PropChange;

				// Any unlisted value becomes Modify, so such entries are treated as changed rather
				// than dropped.
				default:
					// フラグ無指定
					return conV79Enum.EEditFlag.Modify;
			}
		}

		#endregion

	}
}
