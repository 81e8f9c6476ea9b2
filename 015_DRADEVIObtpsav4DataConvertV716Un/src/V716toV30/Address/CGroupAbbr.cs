/*
 * Converts CGroupAbbr collections and single entries from the v4 V716 model to the v3 V30 model by
 * way of the V31 model. Each overload runs the V716toV31 CGroupAbbr converter and passes its
 * result to the V31toV30 converter, which produces the returned object. The class keeps no state.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV30.Address
{
    /// <summary>
    /// グループ短縮変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ短縮変換前REST[v4.0]→後COM[v3.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CGroupAbbrCollection（変換後データ）</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection groupAbbrCollectionV31 = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection();
            // The V716toV31 result replaces the variable's value, and that result is what the
            // V31toV30 step converts into the returned V30 collection.
            groupAbbrCollectionV31 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address.CGroupAbbr.Convert(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(groupAbbrCollectionV31);
        }

        /// <summary>
        /// グループ短縮変換前REST[v4.0]→後COM[v3.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <returns> CGroupAbbr（変換後データ）</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr source)
        {
            // A single entry takes the same two steps, with the innermost V716toV31 conversion
            // running first.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address.CGroupAbbr.Convert(source));
        }
    }
}
