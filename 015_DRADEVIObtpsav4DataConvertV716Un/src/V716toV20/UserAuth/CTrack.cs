/*
 * Converts CTrack account data from the v4 V716 model to the v2 model, covering collections,
 * single entries, and the tally settings with their total and size counters. Each method nests the
 * V716toV30, V30toV23 and V23toV20 CTrack converters, so that the innermost runs first and each
 * result feeds the next. The class keeps no state. The methods differ mainly in how the caller's
 * destination reaches the last stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.UserAuth
{
    using v2.DataObject.Device.UserAuth;
    using v2.DataObject.Device.UserAuth.Parameter;
    using v4.DataObjectV716.Device.UserAuth;
    using v4.DataObjectV716.Device.UserAuth.Parameter;
    /// <summary>
    ///アカウント変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// アカウント変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CTrackInfoCollection（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Builds a new v2 collection from the source; the caller supplies no destination.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// アカウント変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <param name="destList"> 変換後データ</param>
        /// <param name="intStartIndex"> 検索対象Index</param>
        /// <returns> int（報告件数）</returns>
        public static int MoveCollection(v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection sourceList, ref v2.DataObject.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The source is first turned into a V23 collection with CreateCollection. Only the
            // last stage moves those entries into destList from intStartIndex on, and its count is
            // returned as is.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// アカウント変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CTrackInfo（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(v4.DataObjectV716.Device.UserAuth.CTrackInfo source, v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // dest is not by ref here. Both intermediate stages get a literal null destination,
            // and dest goes to the last stage by value. That stage can change the object dest
            // refers to but cannot replace the caller's reference, so callers should use the
            // returned object.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// アカウント集計情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CTrackSetting（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting source, ref v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // V30 and V23 start null and are passed by ref only to their own stage; they are not
            // read afterwards.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting V30 = null;
            // The caller's dest is given by ref only to the V23toV20 stage. If that stage assigns
            // a new object, the caller sees it.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref V30), ref V23), ref dest);
        }

        /// <summary>
        /// アカウント集計情報トータル情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CTypeCounter（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter V30 = null;
            // The total counter follows the same pattern, through the CTypeCounter converters of
            // each stage.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref V30), ref V23), ref dest);
        }
        /// <summary>
        /// アカウント集計情報サイズ別情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CSizeCounter（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter V30 = null;
            // The size-based counter follows it too, through the CSizeCounter converters, with
            // null intermediates and dest only at the end.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref V30), ref V23), ref dest);
        }
    }
}
