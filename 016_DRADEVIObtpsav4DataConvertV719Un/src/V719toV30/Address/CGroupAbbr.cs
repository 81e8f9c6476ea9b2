/*
 * Converts group short-address data from V719 objects to V30 objects by way of V31. Each method
 * runs the V719-to-V31 converter and hands its result to the V31-to-V30 converter.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Address
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr;
    using sCItemCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection;

    using dCItem = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr;
    using dCItemCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection;

    using V719toV31 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Address;

    using V31toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV30.Address;

    public class CGroupAbbr
    {
        #region 移送（CCreateCollection、CConvertItem)
        /// <summary>
        /// 移送用Collection生成
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItemCollection Convert(sCItemCollection sourceList)
        {
            // The argument type selects the collection overloads, so a whole collection goes
            // through both steps.
            return V31toV30.CGroupAbbr.Convert(V719toV31.CGroupAbbr.Convert(sourceList));
        }
        /// <summary>
        /// 個別移送
        /// </summary>
        /// <param name="source">変換元データクラス</param>
        /// <returns>変換後データクラス</returns>
        public static dCItem Convert(sCItem source)
        {
            // A single item takes the same two steps, using the item overloads of both converters.
            return V31toV30.CGroupAbbr.Convert(V719toV31.CGroupAbbr.Convert(source));
        }
        #endregion
    }
}
