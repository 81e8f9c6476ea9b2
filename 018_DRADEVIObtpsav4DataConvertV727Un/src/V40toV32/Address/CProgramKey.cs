/*
 * Exposes V40 to V32 program key conversion under this namespace by forwarding both Convert
 * overloads, collection and single entry, unchanged to the DataConvertV40 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// 短縮変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 短縮変換クラス
        /// Convert
        /// </summary>
        /// <param name="sourceList">短縮変換元</param>
        /// <returns>短縮変換先</returns>
        public static v3.DataObjectV32.Device.Address.CProgramKeyCollection Convert(DataObjectV40.Device.Address.CProgramKeyCollection sourceList)
        {
            // The collection conversion is done by the DataConvertV40 converter, and its result is
            // returned directly.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList);
        }

        /// <summary>
        /// 変換
        /// ConvertToV32
        /// </summary>
        /// <param name="source">短縮変換元</param>
        /// <returns>短縮変換先</returns>
        public static v3.DataObjectV32.Device.Address.CProgramKey Convert(DataObjectV40.Device.Address.CProgramKey source)
        {
            // The single-key overload, forwarded with its argument and result unchanged.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source);
        }
    }
}
