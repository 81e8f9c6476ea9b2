/*
 * Converts V3.0 user authentication data down to the v2 DataObject model through an intermediate
 * V2.3 form. It chains the V30toV23 CUser converter with the V23toV20 one. Collections, moves from
 * a start index, single users, authentication user settings and the counters each have a wrapper.
 * No application option is taken on this path, and each method only routes values between the two
 * converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV20.UserAuth
{
    public class CUser
    {
        /// <summary>ユーザ認証管理クラス(V2.7)を作成します</summary>
        /// <param name="sourceList">ユーザ認証管理クラス(V3.0)</param>
        /// <returns>V2.7で作成したユーザ認証管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            sourceList)
        {
            // Both collections are created new, and the V2.3 one exists only as the argument to
            // the second call.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList));
        }
        /// <summary>V3.0のユーザ認証管理クラスをV2.7のユーザ認証管理クラスにV3.0の情報を移動します。</summary>
        /// <param name="sourceList">ユーザ認証管理クラス(V3.0)</param>
        /// <param name="destList">ユーザ認証管理クラス(V2.7)</param>
        /// <param name="intStartIndex">認証ユーザ設定の開始インデックス</param>
        /// <returns>次に取り出すインデックス</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            destList, int intStartIndex)
        {
            // The whole V3.0 list is converted to V2.3 before the move, and that does not depend
            // on intStartIndex. The move's return, the next index, is returned unchanged. destList
            // is by ref, so any collection that step assigns reaches the caller.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList),
                ref destList,
                intStartIndex);
        }
        /// <summary>V3.0のユーザ認証管理クラスをV2.7のユーザ認証管理クラスにV3.0の情報を移動します。</summary>
        /// <param name="source">ユーザ認証管理クラス(V3.0)</param>
        /// <param name="dest">ユーザ認証管理クラス(V2.7)</param>
        /// <returns>V2.7で変換したユーザ認証管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest)
        {
            // Null is the first step's destination, so no caller object takes part there. dest is
            // by value, so a replacement made in the second step is visible only in the return
            // value.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null), dest);
        }
        /// <summary>認証ユーザ設定クラスでV3.0の認証ユーザ設定クラスからV2.7認証ユーザ設定クラスにV3.0の情報を移動</summary>
        /// <param name="source">認証ユーザ設定クラス(V3.0)</param>
        /// <param name="dest">認証ユーザ設定クラス(V2.7)</param>
        /// <returns>V2.7で変換した認証ユーザ設定クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {
            // The V2.3 settings holder starts null and stays in this method. Its ref serves only
            // the first converter.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting rdest = null;
            // Only the second step receives the caller's dest, by ref, so an object it assigns
            // becomes the caller's.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref rdest), ref dest);
        }
        /// <summary>カウンタクラスでV3.0の種類別カウンタクラスからV20の種類別カウンタクラスにV3.0の情報を移動</summary>
        /// <param name="source">カウンタクラス(V3.0)</param>
        /// <param name="dest">カウンタクラス(V20)</param>
        /// <returns>V20で変換したカウンタクラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters take the same two hops through CUser's converters, with a local V2.3
            // holder.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter rdest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV3.0のサイズ別カウンタクラスからV20のサイズ別カウンタクラスにV3.0の情報を移動</summary>
        /// <param name="source">カウンタクラス(V3.0)</param>
        /// <param name="dest">カウンタクラス(V20)</param>
        /// <returns>V20で変換したカウンタクラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter rdest = null;
            // Size counters go from V3.0 to V2.3 and then to v2, and the caller's dest is passed
            // on by ref.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref rdest), ref dest);
        }
    }
}
