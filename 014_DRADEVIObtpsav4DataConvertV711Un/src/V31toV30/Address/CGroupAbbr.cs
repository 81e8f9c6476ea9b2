/*
 * Converts group abbreviation data from the 3.1 object model to the 3.0 one. Both overloads, one
 * for a collection and one for a single entry, return the result of the same-named CGroupAbbr
 * converter in the 3.1 converter namespace, so any change to the mapping belongs there.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// グループ名簿Version3.0への変換処理
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ名簿データ変換
        /// サブグループ名簿データのImage3.0コレクションへの変換
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
        {
            // The delegated result, and any exception it raises, is passed back unchanged.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);   
        }
        /// <summary>
        /// グループ名簿データ変換
        /// サブグループ名簿データのImage3.0アイテムへの変換
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr source)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
        }


    }
}
