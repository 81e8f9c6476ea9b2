/*
 * Converts V511s CProgramKey entries into V716 ones, keeping source order and count. Each entry is
 * defaulted with SetDefault(true), filled by a reflection transfer in PropToField mode, and then
 * given the edit flag mapped by CCommon.GetEditFlag.
 */
using System;
using DataObjV511s = DRADEVIO.bt.psa.v4.DataObjectV511s;
using DataObjV716 = DRADEVIO.bt.psa.v4.DataObjectV716;
using DataConvCommon = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Address
{
	/// <summary>
	/// V511s→V716 CProgramKeyクラスのデータ変換を集約するクラスです。
	/// </summary>
	public class CProgramKey
	{
		#region 公開メソッド

		/// <summary>
		/// CProgramKeyCollection構造体を生成し返します
		/// </summary>
		/// <param name="sourceList">コンボート式となるワンタッチ宛先情報配列</param>
		/// <returns>コンボートされたワンタッチ宛先情報配列</returns>
		public static DataObjV716.Device.Address.CProgramKeyCollection Convert(DataObjV511s.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjV716.Device.Address.CProgramKeyCollection destList = new DataObjV716.Device.Address.CProgramKeyCollection();
			// 順番保持
			foreach (DataObjV511s.Device.Address.CProgramKey item in sourceList)
			{
				destList.Add(Convert(item));
			}
			return destList;
		}

		/// <summary>
		/// V511s→V716 CProgramKeyクラスのデータ変換をするメソッドです。
		/// </summary>
		/// <param name="source">コンボート元となる、ワンタッチ宛先情報</param>
		/// <returns>コンボートされたワンタッチ宛先情報</returns>
		public static DataObjV716.Device.Address.CProgramKey Convert(DataObjV511s.Device.Address.CProgramKey source)
		{
			// 初期化
			DataObjV716.Device.Address.CProgramKey dest = new DataObjV716.Device.Address.CProgramKey();
			dest.SetDefault(true);

			//リフレクションを使用して、メンバを転送する。
			object destVal = (object)dest;
			// dest is passed through an object local because the ref parameter is typed object.
			// Afterwards the method keeps working on dest.
			CTransferByReflection.Transfer(source, ref destVal, CTransferByReflection.CopyMethod.PropToField);

			// 編集マーク更新
			dest.EditFlag = DataConvCommon.CCommon.GetEditFlag(source.EditFlag);

			// EditFlag is assigned after the transfer, so the mapped value wins over anything the
			// reflection copy wrote.
			return dest;
        }
		#endregion
	}
}
