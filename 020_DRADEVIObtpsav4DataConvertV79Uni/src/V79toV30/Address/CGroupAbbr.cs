/*
 * Converts group names from V79 to V30 by way of V31. Each overload passes its input to the
 * V79→V31 converter and hands that result straight to the V31→V30 converter.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Address
{
    /// <summary>
    /// グループ名称を変換するクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        ///  グループ名称を変換するクラス
        /// </summary>
        /// <param name="sourceList">V79版グループ名称情報</param>
        /// <returns>V30版グループ名称情報</returns>
        public static global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            global::DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection twVar = new global::DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection();
           // The collection is converted whole at each stage, and the result is the collection
           // returned by the V31→V30 step.
           return V31toV30.Address.CGroupAbbr.Convert(V79toV31.Address.CGroupAbbr.Convert(sourceList));
        }

        /// <summary>
        /// グループ名称を変換するクラス
        /// </summary>
        /// <param name="source">V79版グループ名称情報</param>
        /// <returns>V30版グループ名称情報</returns>
        public static global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            // A single group name takes the same two steps, with no destination object.
            return V31toV30.Address.CGroupAbbr.Convert(V79toV31.Address.CGroupAbbr.Convert(source));
        }
    }
}
