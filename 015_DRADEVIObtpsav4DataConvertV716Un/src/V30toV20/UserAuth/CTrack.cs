/*
 * Downgrades account-tracking data from Ver3.0 to Ver2.0: track info collections, items, track
 * settings, and type and size counters. Each method runs source through the V30toV23 converter of
 * the same name, hands the Ver2.3 result to the V23toV20 converter and returns that output
 * unchanged. Intermediate objects never reach the caller, and the caller's dest or destList goes
 * only to the final stage. Unlike the weekly timer path, no dest is created here when it is null,
 * so a null dest reaches the V23toV20 converter as null.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV20.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// 外部サービス認証追跡情報コレクションの作成
        /// </summary>
        /// <param name="sourceList">追跡情報</param>
        /// <returns>追跡情報</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The Ver2.3 collection is built from the whole source list and used only as input.
            // Only the Ver2.0 collection produced from it is returned.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList));
        }

        /// <summary>
        /// 外部サービス認証追跡情報コレクションのコピー
        /// </summary>
        /// <param name="sourceList">[IN]コレクション</param>
        /// <param name="destList">[OUT]コレクション</param>
        /// <param name="intStartIndex">[IN]コピー先の開始インデックス</param>
        /// <returns>コピーした件数</returns>
        static public int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Converting the full list first means the V23toV20 MoveCollection has every element
            // before placing them from intStartIndex on. Its count is returned as is.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// 外部サービス認証追跡情報アイテムの作成
        /// </summary>
        /// <param name="source">認証追跡情報</param>
        /// <param name="dest">外部サービス認証追跡情報アイテムの作成</param>
        /// <returns>追跡情報データ</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // dest is passed by value, so even if the last stage assigns a new item, the caller's
            // variable does not change. The returned item is the one to use.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// 追跡設定クラスのコンバート
        /// </summary>
        /// <param name="source">追跡設定(Ver3.0)</param>
        /// <param name="dest">[OUT]外部サービス認証追跡設定クラス</param>
        /// <returns>外部サービス認証追跡設定クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // _dest is null before the call. Its Ver2.3 type lets it take the intermediate result
            // by ref, while the caller's Ver2.0 dest waits for the last step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref _dest), ref dest);
        }

        /// <summary>
        /// 種別回数クラスのコンバート
        /// </summary>
        /// <param name="source">種別回数クラス(Ver3.0)</param>
        /// <param name="dest">[OUT]外部サービス認証追跡設定クラス</param>
        /// <returns>外部サービス認証追跡設定クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters follow the same two-step pattern with a null Ver2.3 local; the
            // V23toV20 stage alone may reassign the caller's dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref _dest), ref dest);
        }

        /// <summary>
        /// サイズ回数クラスのコンバート
        /// </summary>
        /// <param name="source">サイズ回数クラス(Ver3.0)</param>
        /// <param name="dest">[OUT]外部サービス認証追跡設定クラス</param>
        /// <returns>外部サービス認証追跡設定クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters work the same way: the Ver3.0 source becomes a Ver2.3 counter, which
            // the V23toV20 converter turns into the returned Ver2.0 counter.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref _dest), ref dest);
        }
    }
}
