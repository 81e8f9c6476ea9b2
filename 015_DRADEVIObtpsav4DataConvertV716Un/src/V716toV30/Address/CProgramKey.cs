/*
 * Converts CProgramKey collections and single entries from the v4 V716 model to the v3 V30 model
 * by way of the V31 model. Each overload runs the V716toV31 CProgramKey converter and passes its
 * result to the V31toV30 converter, which produces the returned object. No state is kept.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV30.Address
{
    /// <summary>
    /// プログラム短縮変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラム短縮変換前REST[v4.0]→後COM[v3.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CProgramKeyCollection（変換後データ）</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection programKeyCollectionV31 = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection();
            // The V716toV31 result replaces the variable's value, and that result is what the
            // V31toV30 step converts into the returned V30 collection.
            programKeyCollectionV31 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address.CProgramKey.Convert(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address.CProgramKey.Convert(programKeyCollectionV31);
        }

        /// <summary>
        /// プログラム短縮変換前REST[v4.0]→後COM[v3.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <returns> CProgramKey（変換後データ）</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CProgramKey source)
        {
            // A single entry takes the same two steps, with the innermost V716toV31 conversion
            // running first.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address.CProgramKey.Convert(DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address.CProgramKey.Convert(source));
        }
    }
}
