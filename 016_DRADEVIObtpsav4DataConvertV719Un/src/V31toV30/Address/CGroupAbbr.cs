/*
 * Converts V31 group-abbreviation address data, either a whole collection or one entry, into V30
 * form by delegating to the same-named converter in the DataConvertV31 library; it holds no state
 * of its own.
 */
using DataObjectV31_Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using DataObjectV30_Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV30.Address
{
	/// <summary>
	/// グループ略称情報リスト用変換クラス。
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// グループ略称情報（コレクション）の変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <returns>変換後</returns>
		public static DataObjectV30_Address.CGroupAbbrCollection Convert(DataObjectV31_Address.CGroupAbbrCollection sourceList)
		{
			// Both overloads forward the argument unchanged, so null handling and field mapping
			// are entirely those of the delegated converter.
			return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert( sourceList );
		}

		/// <summary>
		/// グループ略称情報（１データ）の変換
		/// </summary>
		/// <param name="source">変換元</param>
		/// <returns>変換後</returns>
		public static DataObjectV30_Address.CGroupAbbr Convert(DataObjectV31_Address.CGroupAbbr source)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert( source );
		}
	}
}
