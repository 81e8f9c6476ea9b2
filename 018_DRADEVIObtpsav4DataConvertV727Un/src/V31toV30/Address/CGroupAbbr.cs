/*
 * Exposes the V31-to-V30 group abbreviation conversion under the V727 converter namespace. It
 * forwards both the collection and the single-item overloads to the v3 converter of the same name
 * and adds no logic of its own.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV30.Address
{
    /// <summary>
    ///アドレス情報V27用変換クラス
    /// </summary>
    /// <remarks>v4_DataObj_20120126</remarks>
    public class CGroupAbbr
    {
        public static v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(v3.DataObjectV31.Device.Address.CGroupAbbrCollection sourceList)
        {
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList);
        }
        public static v3.DataObjectV30.Device.Address.CGroupAbbr Convert(v3.DataObjectV31.Device.Address.CGroupAbbr source) 
        {
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source);
        }
    }
}
