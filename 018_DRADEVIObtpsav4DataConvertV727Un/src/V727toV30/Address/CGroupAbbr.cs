/*
 * Converts V727 group abbreviation data to V30 by way of a V31 model: each Convert overload first
 * calls the V727-to-V31 converter, then passes its result to the V31-to-V30 converter. One
 * overload handles a whole collection and the other a single group entry; neither keeps any state.
 */
using System;

using V3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using V4 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30.Address
{
    /// <summary>
    /// Group関連のデータ
    /// </summary>
    public class CGroupAbbr
    {
        #region Convert

        /// <summary>
        /// CGrouopAbbrCollection -> V3
        /// </summary>
        /// <param name="sourceList">変換元Obj</param>
        /// <returns>CGrouopAbbrCollection</returns>
        public static V3.CGroupAbbrCollection Convert(V4.CGroupAbbrCollection sourceList)
        {
            // The collection is handed whole to each stage, so this method does no per-item work
            // itself.
            return DataConvertV727.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(
                DataConvertV727.UnityToUnity.V727toV31.Address.CGroupAbbr.Convert(sourceList));
        }

        /// <summary>
        /// CGroupAbbr -> V3
        /// </summary>
        /// <param name="source">変換元Obj</param>
        /// <returns>CGroupAbbr</returns>
        public static V3.CGroupAbbr Convert(V4.CGroupAbbr source)
        {
            // A single entry takes the same two steps, from V727 to V31 and then to V30, with no
            // destination object.
            return DataConvertV727.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(
                DataConvertV727.UnityToUnity.V727toV31.Address.CGroupAbbr.Convert(source));
        }

        #endregion
    }
}
