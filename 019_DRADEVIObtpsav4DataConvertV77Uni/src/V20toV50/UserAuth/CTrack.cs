/*
 * Converts track-authentication data from the V2.0 object model to V5.0 by chaining three existing
 * single-step converters: V2.0 to V2.3, V2.3 to V3.0, and V3.0 to V5.0. Collections, single
 * entries, settings, type counters and size counters each follow this one pattern: the return
 * value of each step becomes the input of the next. MoveCollection builds new collections in the
 * first two steps. Only the last step places entries into the caller's list from a start index.
 * The ref methods keep their intermediate destinations in local variables. Only the caller's dest
 * reaches the last step.
 */
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// トラック認証データクラス
    /// V2.0のオブジェクトをV5.0のオブジェクトへ変換する。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 認証情報のコレクションを変換する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <returns>変換結果</returns>
        public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Runs innermost first: the V2.0 collection becomes a V2.3 collection, then a V3.0
            // collection, then a new V5.0 collection, which is returned.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(
                    sourceList)));
        }

        /// <summary>
        /// 認証情報のコレクションを変換して、コレクションに格納する。  
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <param name="destList">変換結果の格納先コレクション</param>
        /// <param name="intStartIndex">destListのどのインデックスから格納するか指定する</param>
        /// <returns>このメソッドが終了した時intStartIndexに格納される値</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two steps build fresh V2.3 and V3.0 collections. Only the V3.0 to V5.0
            // step moves entries into destList, starting at intStartIndex. Its return value is
            // passed straight back; according to the doc comment, it is the value that
            // intStartIndex should take after the call.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(
                        sourceList)),
                        ref destList,
                        intStartIndex);
        }

        /// <summary>
        /// 認証情報（オブジェクト）を変換する。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // The two intermediate steps get null as their destination, and the caller's dest goes
            // to the last step only. Since dest is not passed by ref here, the caller must take
            // the converted object from the return value.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(
                        source,
                        null),
                        null),
                        dest);
        }

        /// <summary>
        /// トラック認証の設定を変換する。
        /// </summary>
        /// <param name="source">トラック認証の設定</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // Local ref destination for the V2.0 to V2.3 setting step. It is not read after the
            // chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting objV23 = null;
            // Local ref destination for the V2.3 to V3.0 setting step. It is not read after the
            // chain.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting objV30 = null;
            // Order is V2.0 to V2.3, then V2.3 to V3.0, then V3.0 to V5.0. The caller's dest is
            // passed by ref to the final step only, so the caller's variable may be reassigned
            // there.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// トラック認証カウンター情報を変換する。
        /// </summary>
        /// <param name="source">トラック認証カウンター情報</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Intermediate ref destination for the V2.3 type counter; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter objV23 = null;
            // Intermediate ref destination for the V3.0 type counter; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter objV30 = null;
            // Same chain as ConvertTrackSetting, applied to the type counter.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// トラック認証サイズカウンター情報を変換する。
        /// </summary>
        /// <param name="source">トラック認証サイズカウンター情報</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Intermediate ref destination for the V2.3 size counter; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter objV23 = null;
            // Intermediate ref destination for the V3.0 size counter; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter objV30 = null;
            // Same chain as the other counter method. The V5.0 result comes back both through the
            // return value and through the ref to dest.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }
    }
}
