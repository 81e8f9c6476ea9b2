/*
 * Exposes conversion of V31 group-definition map collections and single entries into V30 form.
 * Both overloads pass their input unchanged to the V31-to-V30 converter of the v3 DataConvertV31
 * library, so behaviour on null or empty input is that converter's.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// コンバートクラス（CGroupAbbr）
    /// </summary> 
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ定義マップリストの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元グループ定義マップ</param> 
        /// <returns>変換後グループ定義マップ</returns> 
        public static v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Picked by overload resolution for a whole collection; the overload below handles a
            // single entry.
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);
        }
        /// <summary>
        /// グループ定義マップの変換を行う
        /// </summary>
        /// <param name="source">変換元グループ定義マップ</param> 
        /// <returns>変換後グループ定義マップ</returns> 
        public static v3.DataObjectV30.Device.Address.CGroupAbbr Convert(v3.DataObjectV31.Device.Address.CGroupAbbr source)
        {
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
        }
    }
}
