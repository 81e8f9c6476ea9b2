/*
 * Converts program key data from the 3.1 object model to the 3.0 one. Each overload, one for a
 * whole collection and one for a single entry, returns what the same-named CProgramKey converter
 * in the 3.1 converter namespace produces.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// プログラムキー名簿Version3.0への変換処理
    /// </summary>
    public class CProgramKey
    {
 
        /// <summary>
        /// プログラムキー名簿コレクションデータ変換
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection sourceList)
        {
            // The result, and any exception from the delegated call, passes through unchanged.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList);
        }
        /// <summary>
        /// プログラムキー名簿データ変換
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey source)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source);
        }

    }
}
