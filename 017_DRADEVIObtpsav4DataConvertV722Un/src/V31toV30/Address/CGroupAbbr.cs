/*
 * Converts V31 group abbreviation data, either a single item or a whole collection, into the V30
 * types. Each call is handed unchanged to the same-named converter in the V31 conversion library,
 * and no logic of its own runs here.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// グループ略称クラスの V31 ⇒ V30 変換
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
		/// リストの変換
		/// </summary>
		/// <param name="sourceList">対象リスト</param>
        /// <returns>変換結果リスト</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
        {
            // The result is exactly what the delegated call returns, whatever it does with its
            // input.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);
        }
        /// <summary>
		/// 変換
		/// </summary>
		/// <param name="source">変換対象</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr source)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
        }
    }
}
