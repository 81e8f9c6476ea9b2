/*
 * Converts v2 tracking data to the v77 model: whole collections, a merge into an existing v77
 * collection, single entries, track settings, and the page-type and size counters. Every method
 * runs its input through the V20toV23, V23toV30 and V30toV77 converters of the same name in that
 * order, with each output feeding the next step. MoveCollection builds v30 data with
 * CreateCollection and moves it into the destination only at the final step. ConvertItem passes
 * its holders and dest by value, while the settings and counter methods pass them by ref.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.UserAuth
{
    /// <summary>トラッキングデータ変換処理クラス</summary>
    public class CTrack
    {
        /// <summary>
        /// トラッキングデータのリストを変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Each CreateCollection stage takes the previous stage's collection, so the v77 result
            // is built from the v30 collection, not from sourceList directly.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection);

            // 収集データ設定コレクションを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));

            return _rtValue;
        }

        /// <summary>
        /// トラッキングデータを移行用コレクション(連絡個数)へ変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <param name="destList">移行先(参照)</param>
        /// <param name="intStartIndex">開始Index(情報登録側の最大値)</param>
        /// <returns>移行件数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The count returned is whatever the V30toV77 MoveCollection reports, and
            // intStartIndex and destList are passed unchanged to that last step only.
            int _rtValue = default(int);

            // 収集データ設定コレクションを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);

            // destList is passed by ref, so after the last step the caller's variable may point at
            // a different collection from the one passed in.
            return _rtValue;
        }

        /// <summary>
        /// トラッキングデータを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the ref-based methods here, the holders are passed by value, so whatever the
            // middle steps create is seen only through their return values.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo _oInfo23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo _oInfo30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo);

            // トラッキングデータを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, _oInfo23), _oInfo30), dest);

            // dest is passed by value, so if the V30toV77 step builds a new object, the caller
            // sees it only through this return value and not through its own variable.
            return _rtValue;
        }

        /// <summary>
        /// トラック設定情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Track settings use ref holders, so each middle step can fill the local it is given
            // as well as return it.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _oSetting23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _oSetting30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting);
            // Innermost first: v20 to v23, then v23 to v30, then v30 to v77 into dest.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref _oSetting23), ref _oSetting30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// ページ累計情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The page-type counter follows the same ref chain, and its v23 and v30 holders are
            // fresh on each call.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _oTypeCountert23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _oTypeCountert30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter);
            // Only dest crosses back to the caller, through ref, after the V30toV77 step.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref _oTypeCountert23), ref _oTypeCountert30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// Size情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size counter is converted the same way as the page-type counter, with its own
            // separate holders.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _oSizeCountert23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _oSizeCountert30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter);
            // The result is whatever the V30toV77 ConvertSizeCounter returns for the caller's
            // dest.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref _oSizeCountert23), ref _oSizeCountert30), ref dest);
            return _rtValue;
        }
    }
}
