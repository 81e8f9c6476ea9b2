/*
 * Exposes conversion of V31 program key collections and single keys into V30 form. Both overloads
 * pass their input unchanged to the V31-to-V30 converter of the v3 DataConvertV31 library, so
 * behaviour on null or empty input is that converter's.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// コンバートクラス（CProgramKey）
    /// </summary> 
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーリストの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元プログラムキー</param> 
        /// <returns>変換後プログラムキー</returns> 
        public static v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(v3.DataObjectV31.Device.Address.CProgramKeyCollection sourceList)
        {
            // Picked by overload resolution for a whole collection; the overload below handles a
            // single key.
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList);
        }
        /// <summary>
        /// プログラムキーの変換を行う
        /// </summary>
        /// <param name="source">変換元プログラムキー</param> 
        /// <returns>変換後プログラムキー</returns> 
        public static v3.DataObjectV30.Device.Address.CProgramKey Convert(v3.DataObjectV31.Device.Address.CProgramKey source)
        {
            return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source);
        }
    }
}
