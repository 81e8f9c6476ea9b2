/*
 * Converts CGroupAbbr collections and single CGroupAbbr items from V7.22 to V3.0 by way of V3.1:
 * each overload passes its input to the V7.22-to-V3.1 converter and that result to the
 * V3.1-to-V3.0 converter.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.Address
{
    public class CGroupAbbr
    {
        #region データ変換

        /// <summary>
        /// リストを変換
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換結果リスト</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection v31 = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection();
            // Stages run innermost first: the V7.22 list becomes a V3.1 list, and the V3.1-to-V3.0
            // step returns the V3.0 collection.
            return V31toV30.Address.CGroupAbbr.Convert(V722toV31.Address.CGroupAbbr.Convert(sourceList));
        }

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CGroupAbbr source)
        {
            // This overload is chosen when a single CGroupAbbr is given; it runs the same two
            // stages for that one item.
            return V31toV30.Address.CGroupAbbr.Convert(V722toV31.Address.CGroupAbbr.Convert(source));
        }
        #endregion
    }
}
