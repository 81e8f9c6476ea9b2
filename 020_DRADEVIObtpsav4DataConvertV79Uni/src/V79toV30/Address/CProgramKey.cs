/*
 * Converts program key data from V79 to V30 by way of V31, for both whole collections and single
 * keys. The V79→V31 result is passed straight to the V31→V30 converter.
 */
using System;
using System.Text;
using DRADEVIO. bt.psa.v4.DataObjectV79.Device.Address;

using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;



namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Address
{
    /// <summary>
    /// プログラムキー情報のデータを変換するクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー情報のデータを変換するクラス
        /// </summary>
        /// <param name="sourceList">V79版プログラムキー情報</param>
        /// <returns>V30版プログラムキー情報</returns>
        public static global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(global::DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            global::DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection twVar = new global::DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection();
            // Both stages act on the whole collection, and the V30 collection returned is the one
            // built by the V31→V30 step.
            return V31toV30.Address.CProgramKey.Convert(V79toV31.Address.CProgramKey.Convert(sourceList));
        }

        /// <summary>
        /// プログラムキー情報のデータを変換するクラス
        /// </summary>
        /// <param name="source">V79版プログラムキー情報</param>
        /// <returns>V30版プログラムキー情報</returns>
        public static global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
           // A single key follows the same two stages, with no destination object involved.
           return V31toV30.Address.CProgramKey.Convert(V79toV31.Address.CProgramKey.Convert(source));
        }
    }
}
