/*
 * Converts program key data from V77 to V30 by way of V31. The two overloads handle a whole
 * collection and a single key. Each passes the source to the V77→V31 converter and gives that
 * result to the V31→V30 converter, with no mapping of its own.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV30.Address
{
    /// <summary>
    /// プログラムキー情報をV77からV30へ変換するクラス
    /// </summary>
    public class CProgramKey
    {
        #region " Public method"

        /// <summary>
        /// プログラムキー情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元のリスト</param>
        /// <returns>返還先のリスト</returns>
        public static CProgramKeyCollection Convert (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKeyCollection sourceList)
        {
            // destList starts as null and is set only from the two-stage result.
            CProgramKeyCollection destList = null;

            //  V31を利用して、V77→V30を実施
            destList = UnityToUnity.V31toV30.Address.CProgramKey.Convert(UnityToUnity.V77toV31.Address.CProgramKey.Convert(sourceList));

            // The V30 collection is returned exactly as the V31→V30 stage produced it.
            return destList;
        }

        /// <summary>
        /// プログラムキー情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <returns>返還先の情報</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey source)
        {
            // A single program key takes the same V77→V31→V30 route as the collection.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey dest = null;

            //  V31を利用して、V77→V30を実施
            dest = UnityToUnity.V31toV30.Address.CProgramKey.Convert(UnityToUnity.V77toV31.Address.CProgramKey.Convert(source));

            // The key is returned as the V31→V30 stage produced it. Nothing is checked here.
            return dest;
        }
        #endregion

    }
}
