using DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Common.CCommon;
using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter;
using CSourceProgramKey = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey;
using CDestProgramKey = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey;
using CSourceProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection;
using CDestProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Address
{
	/// <summary>
	/// アドレス帳APP
	/// アドレス帳項目クラス
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// 作成処理
		/// コレクション
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static CDestProgramKeyCollection Convert
			(CSourceProgramKeyCollection sourceList)
		{
			// Every program key is converted, with no filtering, so the output count always equals
			// the input count.
			CDestProgramKeyCollection destList = new CDestProgramKeyCollection();
	 
			foreach (CSourceProgramKey source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;
		}

		/// <summary>
		/// 作成処理項目
		/// </summary>
		/// <remarks>
		/// Rosetta側定義(Ver017)との相違点について、下記の通り確認済み。
		/// アドレス帳プログラムキー(CProgramKey)：
		/// 本体側(Ver017)、Rosetta側(Ver017)とも同一の定義。
		/// </remarks>
		/// <param name="source">変更前</param>
		/// <returns>変更後</returns>
		public static CDestProgramKey Convert(CSourceProgramKey source)
		{
			CDestProgramKey dest = new CDestProgramKey();
			
			// Defaults are set before the reflection copy, so fields it does not match keep their
			// default values.
			dest.SetDefault(true);

			// 移行する項目については、移行元と移行先のプロパティ名/フィールド名が同一=>
			// リフレクションを利用して、値を移行する。
			// move from 'source'(V79) to 'dest'(V65) 
			object dest1 = dest;
			// Transfer writes into the same object that dest refers to. The EditFlag set after it
			// replaces any value the copy wrote.
			CTransferByReflection.Transfer(source, ref dest1,
				CTransferByReflection.CopyMethod.FieldToProp);

			// 移行した dest1 が V65 System.Object にキャストし、
			// 元の dest <= dest1 として、値を渡す。
			// dest1 は、Typeが変化していているが、
			// object 同士なので、キャストせずにとりまわせる。

			// EditFlag は、移行先での表現として、妥当な値を利用する。
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// The returned object is the one Transfer filled in place.
			return dest;
		}
	}
}
