/*
 * Converts Ver30 per-device authentication-limit (track) data down to Ver20 by passing each object
 * through the Ver23 model. Every method calls the Ver30 library's V30toV23 converter for the same
 * kind of object and hands its result to the Ver2.3 library's V23toV20 converter. Collections,
 * moves into an existing list, single entries, track settings and both counter types follow this
 * pattern.
 */
using DataObject = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV20.UserAuth
{
    /// <summary>
    /// ユーザ認証制限を管理するクラスです。(ユニティ⇔ユニティ) デバイス別認証制限
    /// </summary>
    public class CTrack
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.UserAuth.CTrackInfoCollection
                CreateCollection(DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The Ver30 collection is first converted into a new Ver23 collection, from which the
            // V23toV20 step builds the returned Ver20 collection.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList));
        }

        public static int
            MoveCollection(
                DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList,
                ref DataObject.Device.UserAuth.CTrackInfoCollection destList,
                int intStartIndex
            )
        {
            // The move happens only in the last step. The whole source is first turned into a new
            // Ver23 collection, and then the V23toV20 MoveCollection places its entries into
            // destList starting at intStartIndex. The int that step returns is passed back
            // unchanged.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">ユーザ認証情報(30) 変換前オブジェクト</param>
        /// <param name="dest">ユーザ認証情報(20) 変換後オブジェクト</param>
        /// <returns>ユーザ認証情報(20)</returns>
        public static DataObject.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV30.Device.UserAuth.CTrackInfo source, DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // A plain null is passed as the Ver23 destination, so the intermediate entry comes
            // only from the first step's return value. dest is not ref, so the second step can
            // fill it but cannot change which object the caller holds.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">これ設定保持領域 変換前オブジェクト</param>
        /// <param name="dest">これ設定保持領域 変換後オブジェクト</param>
        /// <returns>これ設定保持領域</returns>
        public static DataObject.Device.UserAuth.Parameter.CTrackSetting
            ConvertTrackSetting(
                DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source,
                ref DataObject.Device.UserAuth.Parameter.CTrackSetting dest
            )
        {
            // The Ver23 intermediate starts null and is passed by ref to the first step; only that
            // step's return value moves on.
            DataObjectV23.Device.UserAuth.Parameter.CTrackSetting t30toV23 = null;
            // dest is passed by ref, so the caller's track-setting variable may point to a new
            // object after the call.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref t30toV23), ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">機能別カウンタ情報を保持するクラス 変換前オブジェクト</param>
        /// <param name="dest">機能別カウンタ情報を保持するクラス 変換後オブジェクト</param>
        /// <returns>機能別カウンタ情報を保持するクラス</returns>
        public static DataObject.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(
                DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source,
                ref DataObject.Device.UserAuth.Parameter.CTypeCounter dest
            )
        {
            // The per-function counter follows the same pattern, with a null Ver23 ref target and
            // only the first step's return value used.
            DataObjectV23.Device.UserAuth.Parameter.CTypeCounter t30toV23 = null;
            // dest may be filled or reassigned by the V23toV20 step, and that step's result is
            // returned.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref t30toV23), ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">部数管理カウンタ情報を保持するクラス 変換前オブジェクト</param>
        /// <param name="dest">部数管理カウンタ情報を保持するクラス 変換後オブジェクト</param>
        /// <returns>部数管理カウンタ情報を保持するクラス</returns>
        public static DataObject.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(
                DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source,
                ref DataObject.Device.UserAuth.Parameter.CSizeCounter dest
            )
        {
            // The size counter starts from a null Ver23 intermediate passed by ref to the
            // Ver30-to-Ver23 step.
            DataObjectV23.Device.UserAuth.Parameter.CSizeCounter t30toV23 = null;
            // The V23toV20 step gets the caller's dest by ref, so the caller's variable can
            // change, and its return value is passed straight back.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref t30toV23), ref dest);
        }

        #endregion
    }
}
