/*
 * Converts CAbbr address entries from the v4 V716 object model to the v2 object model without
 * mapping any fields itself. Each method nests three existing converters: V716 becomes V30, V30
 * becomes V23, and V23 becomes V20. The innermost call runs first, and each stage's return value
 * is the input of the next. The class keeps no state, so its methods can be called in any order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.Address
{
    using v2.DataObject.Device.Address;
    using v4.DataObjectV716.Device.Address;
    /// <summary>
    /// 短縮変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CAbbrCollection（変換後データ）</returns>
        public static v2.DataObject.Device.Address.CAbbrCollection CreateCollection(v4.DataObjectV716.Device.Address.CAbbrCollection sourceList)
        {
            return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 短縮変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="destList"> 変換後データ</param>
        /// <param name="sourceList"> 変換前データ</param>
        /// <param name="intStartIndex"> 検索対象Index</param>
        /// <returns> ReportCount（報告件数）</returns>
        public static int MoveCollection(v4.DataObjectV716.Device.Address.CAbbrCollection sourceList, ref v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The first two stages still use CreateCollection to build an intermediate V23
            // collection. Only the last stage differs: it places that collection into the caller's
            // destList from intStartIndex on, and its count is returned unchanged.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 短縮変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CAbbr（変換後データ）</returns>
        public static v2.DataObject.Device.Address.CAbbr ConvertItem(v4.DataObjectV716.Device.Address.CAbbr source, ref v2.DataObject.Device.Address.CAbbr dest)
        {
            // Both intermediate targets start as null and are only handed by ref to their own
            // stage. The chain runs on the stages' return values, and these locals are not read
            // afterwards.
            v2.DataObjectV23.Device.Address.CAbbr V23 = null;
            v3.DataObjectV30.Device.Address.CAbbr V30 = null;
            v2.DataObjectV23.Device.Address.CAbbr target = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.Address.CAbbr.ConvertItem(source, ref V30), ref V23);
            // Only this final stage receives the caller's dest by ref, so any object it assigns
            // there reaches the caller.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(target, ref dest);
        }
    }
}
