/*
 * Converts CProgramKey entries from the DataObjectV79 model to the DataObjectV611 model, one new
 * entry per source in the same order and with no filtering. Each entry gets defaults from
 * SetDefault(true) and is filled by copying source fields onto matching properties through
 * CTransferByReflection. Its edit flag is then mapped through CCommon.GetEditFlag, since the two
 * models use separate flag types.
 */
using System;

using Old79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using New611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Address
{
	/// <summary>
	/// CProgramKey 登録キー情報クラス
	/// </summary> 
	public class CProgramKey
	{
		#region Function
		#region 折り畳み:: CDevice対応用
		/// <summary>
		///クラス情報リスト変換メソッド 
		/// リストの要素ごとにループを実行する
		/// </summary>
		/// <param name="sourceList">変換前のCProgramKeyクラスリスト</param>
		/// <returns>変換後のCProgramKeyクラスリスト</returns>
		public static New611.Address.CProgramKeyCollection Convert(Old79.Address.CProgramKeyCollection sourceList)
		{
			New611.Address.CProgramKeyCollection Result = new New611.Address.CProgramKeyCollection();
			foreach (Old79.Address.CProgramKey source in sourceList)
			{
				Result.Add(Convert(source));
			}
			return Result;
		}
		/// <summary>
		/// CProgramKey 情報データ変換メソッド 
		/// </summary>
		/// <param name="source">登録キー情報</param>
		/// <returns>登録キー情報</returns>
		public static New611.Address.CProgramKey Convert(Old79.Address.CProgramKey source)
		{
			New611.Address.CProgramKey Result = new New611.Address.CProgramKey();
			Result.SetDefault(true);

			object objtmp = Result;
			CTransferByReflection.Transfer(source, ref objtmp, CTransferByReflection.CopyMethod.FieldToProp);

			// This is set after the transfer so the mapped flag is the one kept.
			Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return Result;
		}
		#endregion
		#endregion
	}
}
