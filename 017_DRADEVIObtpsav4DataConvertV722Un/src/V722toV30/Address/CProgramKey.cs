/*
 * Converts CProgramKey collections and single CProgramKey items from V7.22 to V3.0 by way of V3.1:
 * each overload passes its input to the V7.22-to-V3.1 converter and that result to the
 * V3.1-to-V3.0 converter.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.Address
{
    public class CProgramKey
    {
        #region データ変換

        /// <summary>
        /// リストを変換
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換結果リスト</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection v31 = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection();
            // Stages run innermost first: the V7.22 list becomes a V3.1 list, and the V3.1-to-V3.0
            // step returns the V3.0 collection.
            return V31toV30.Address.CProgramKey.Convert(V722toV31.Address.CProgramKey.Convert(sourceList));
        }

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CProgramKey source)
        {
            // This overload is chosen when a single CProgramKey is given; it runs the same two
            // stages for that one item.
            return V31toV30.Address.CProgramKey.Convert(V722toV31.Address.CProgramKey.Convert(source));
        }
        #endregion
    }
}
