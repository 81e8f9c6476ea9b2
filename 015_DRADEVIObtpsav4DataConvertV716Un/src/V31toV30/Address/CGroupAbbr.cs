/*
 * Converts group-abbreviation data from the V3.1 address model to V3.0 by delegating to the
 * DataConvertV31 converter of the same name. One overload handles a whole collection and the other
 * a single item. Each passes its argument through unchanged and returns the delegate's result
 * directly, so the behaviour on null or empty input is whatever that converter does.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// コンバートクラス　グループ/名称変換テーブルクラス
    /// </summary>
    public class CGroupAbbr
    {
        #region "配列変換"
        /// <summary>
        /// CGroupAbbr クラスをＣＧroupAbbrCollectionに一括変換する
        /// </summary>
        /// <param name="sourceList">変換元クラス： CGroupAbbr クラス</param>
        public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Overload resolution selects the delegate's collection overload because the argument
            // is the V3.1 collection type; the unqualified return type resolves to V3.0 through
            // the using directive.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);
        }
        #endregion

        #region "クラス変換"
        /// <summary>
        /// CGroupAbbrクラスを　DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrクラスに変換する
        /// </summary>
        /// <param name="source">変換元クラス： DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr クラス</param>
        /// <returns>入力値が null の場合：null を返します</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr source)
        {
            // This resolves to the delegate's single-item overload; no field is touched here.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
        }
        #endregion    
    }
}
