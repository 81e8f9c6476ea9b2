/*
 * Exposes V40 to V32 group address conversion under this namespace by forwarding both Convert
 * overloads, one for a whole collection and one for a single entry, unchanged to their
 * DataConvertV40 counterparts.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// グループ送信変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループのグループ送信先－グループ送信先
        /// Convert
        /// </summary>
        /// <param name="sourceList">グループ送信変換元</param>
        /// <returns>グループ送信変換先コレクション</returns>
        public static v3.DataObjectV32.Device.Address.CGroupAbbrCollection Convert(DataObjectV40.Device.Address.CGroupAbbrCollection sourceList)
        {
            // The collection overload; the new V32 collection comes from the DataConvertV40
            // converter.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList);
        }

        /// <summary>
        /// グループのグループ送信先アイテム送信変換
        /// </summary>
        /// <param name="source">送信変換前のアイテム</param>
        /// <returns>送信変換後のアイテム</returns>
        public static v3.DataObjectV32.Device.Address.CGroupAbbr Convert(DataObjectV40.Device.Address.CGroupAbbr source)
        {
            // The single-entry overload, returning whatever the DataConvertV40 converter produces.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source);
        }
    }
}
