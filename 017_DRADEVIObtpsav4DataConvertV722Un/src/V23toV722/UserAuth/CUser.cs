/*
 * Converts V2.3 user authentication data to V7.2 by running each value through the V2.3-to-V3.0
 * CUser converter and then the V3.0-to-V7.2 one. The class covers collections, moves from a start
 * index, single user entries, authentication user settings, and the type and size counters. The
 * application option goes only to the V7.2 side and never to the V2.3-to-V3.0 step. Any behaviour
 * driven by that option therefore happens only in the final hop.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.UserAuth
{
    public class CUser
    {
        /// <summary>ユーザ認証管理クラス(V7.2)を作成します</summary>
        /// <param name="sourceList">ユーザ認証管理クラス(V2.3)</param>
        /// <returns>V7.2で作成したユーザ認証管理クラス</returns>
        public static DataObjectV722.Device.UserAuth.CUserInfoCollection
            CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The V3.0 collection built by the inner call exists only as the argument of the outer
            // call, which also receives oAppOption.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption);
        }
        /// <summary>V2.3のユーザ認証管理クラスをV7.2のユーザ認証管理クラスにV2.3の情報を移動します。</summary>
        /// <param name="sourceList">ユーザ認証管理クラス(V2.3)</param>
        /// <param name="destList">ユーザ認証管理クラス(V7.2)</param>
        /// <param name="intStartIndex">認証ユーザ設定の開始インデックス</param>
        /// <returns>次に取り出すインデックス</returns>
        public static int
            MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList,
            ref DataObjectV722.Device.UserAuth.CUserInfoCollection destList, int intStartIndex,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The entire source is converted to V3.0 before the move starts, regardless of
            // intStartIndex. The returned index comes unchanged from the V7.2 move. destList is by
            // ref, so the caller sees any collection that step assigns.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList),
                ref destList, intStartIndex, oAppOption);
        }
        /// <summary>V2.3のユーザ認証管理クラスをV7.2のユーザ認証管理クラスにV2.3の情報を移動します。</summary>
        /// <param name="source">ユーザ認証管理クラス(V2.3)</param>
        /// <param name="dest">ユーザ認証管理クラス(V7.2)</param>
        /// <returns>V7.2で変換したユーザ認証管理クラス</returns>
        public static DataObjectV722.Device.UserAuth.CUserInfo
            ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source,
            DataObjectV722.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The cast gives the null V3.0 destination a type for overload resolution. dest is
            // passed by value, so a new item made in the V7.2 step reaches the caller only through
            // the return value.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source,
                (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo)null), dest, oAppOption);
        }
        /// <summary>認証ユーザ設定クラスでV2.3の認証ユーザ設定クラスからV7.2認証ユーザ設定クラスにV2.3の情報を移動</summary>
        /// <param name="source">認証ユーザ設定クラス(V2.3)</param>
        /// <param name="dest">認証ユーザ設定クラス(V7.2)</param>
        /// <returns>V7.2で変換した認証ユーザ設定クラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            source, ref DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // This local V3.0 holder serves the first step. It is passed by ref and then dropped,
            // so only the first step's return value moves on.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting rdest = null;

            // Only this second step receives oAppOption. dest is by ref, so the caller sees any
            // object the step assigns.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.ConvertAuthUserSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref rdest),ref dest, oAppOption);
        }
        /// <summary>カウンタクラスでV2.3の種類別カウンタクラスからV7.2の種類別カウンタクラスにV2.3の情報を移動</summary>
        /// <param name="source">カウンタクラス(V2.3)</param>
        /// <param name="dest">カウンタクラス(V7.2)</param>
        /// <returns>V7.2で変換したカウンタクラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            source, ref DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters take no option. The same ref holder, starting at null, links the two
            // CUser counter converters.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter rdest = null;

            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV2.3のサイズ別カウンタクラスからV7.2のサイズ別カウンタクラスにV2.3の情報を移動</summary>
        /// <param name="source">カウンタクラス(V2.3)</param>
        /// <param name="dest">カウンタクラス(V7.2)</param>
        /// <returns>V7.2で変換したカウンタクラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            source, ref DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter rdest = null;
            // Size counters mirror the type counter method and use CUser's converters on both
            // hops.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref rdest), ref dest);

        }
    }
}
