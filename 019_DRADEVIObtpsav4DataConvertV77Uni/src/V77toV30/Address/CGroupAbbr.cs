/*
 * Converts group abbreviation data from V77 to V30 by way of V31. The two overloads handle a whole
 * collection and a single entry. Each passes the source to the V77→V31 converter and gives that
 * result to the V31→V30 converter. No fields are mapped here.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV30.Address
{
    /// <summary>
    /// グループ短縮情報をV77からV30へ変換するクラス
    /// </summary>
    public class CGroupAbbr
    {
        #region " Public method"

        /// <summary>
        /// グループ短縮情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <returns>返還先のリスト</returns>
        public static CGroupAbbrCollection Convert (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbrCollection sourceList)
        {
            // destList starts as null and is set only from the two-stage result.
            CGroupAbbrCollection destList = null;

            //  V31を利用して、V77→V30を実施
            destList = UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(UnityToUnity.V77toV31.Address.CGroupAbbr.Convert(sourceList));

            // The V30 collection is returned exactly as the V31→V30 stage produced it.
            return destList;
        }


        /// <summary>
        /// グループ短縮情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CGroupAbbr source)
        {
            // A single group entry takes the same V77→V31→V30 route as the collection.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr dest = null;

            //  V31を利用して、V77→V30を実施
            dest = UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(UnityToUnity.V77toV31.Address.CGroupAbbr.Convert(source));

            // The entry is returned as the V31→V30 stage produced it. Nothing is checked here.
            return dest;
        }
        #endregion
    }
}
