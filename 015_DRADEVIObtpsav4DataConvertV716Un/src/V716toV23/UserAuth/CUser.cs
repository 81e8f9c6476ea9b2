/*
 * Converts user records from V716 to V23. It covers whole collections, moves into an existing V23
 * collection, single users, and the user auth setting, type counter and size counter parameters.
 * Each method runs the matching V716-to-V30 converter and feeds its result to the V30-to-V23
 * converter. The app option goes only to the first hop, and only from the collection, move, item
 * and auth-setting methods; the counter methods take none. No state is kept between calls.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using _V716CUserInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection;
using _V716Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;

using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using _V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using _V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using CUserInfoCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection;
using CUserInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.UserAuth
{
    using _V30CUserInfoCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection;
    using _V30CUserInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo;
    using _V30CAuthUserSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting;
    using _V30CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter;
    using _V30CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter;

    /// <summary>
    /// クラス名：CUser
    /// クラス説明：DataObjectV716.CUserからDataObjectV23.CUserへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// メソッド名：CreateCollection
        /// メソッド説明：コレクションの作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CUserInfoCollection CreateCollection(_V716CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Any choices driven by the app option happen while building the V30 collection; the
            // V30-to-V23 step receives only that collection.
            _V30CUserInfoCollection v30 = V716toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption);
            CUserInfoCollection v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v30);
            return v23;
        }

        /// <summary>
        /// メソッド名：MoveCollection
        /// メソッド説明：想定外削除されているものを削除して抜き出し
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(_V716CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The whole source list goes through the V716-to-V30 CreateCollection with the app
            // option before the move. destList and intStartIndex reach only the second hop, whose
            // integer result is returned unchanged.
            _V30CUserInfoCollection v716TOv30 = V716toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption);
            int v30TOv23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(v716TOv30, ref destList, intStartIndex);
            return v30TOv23;
        }

        /// <summary>
        /// メソッド名：ConvertItem
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CUserInfo ConvertItem(_V716.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // A null target makes the first hop produce the V30 user itself. dest is passed by
            // value, so a new object made by the second hop reaches the caller only through the
            // return value.
            _V30CUserInfo v716TOv30 = V716toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption);
            CUserInfo v30TOv23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v716TOv30, dest);
            return v30TOv23;
        }

        /// <summary>
        /// メソッド名：ConvertAuthUserSetting
        /// メソッド説明：置換
        /// </summary>
        public static _V23Param.CAuthUserSetting ConvertAuthUserSetting(_V716Param.CAuthUserSetting source, ref _V23Param.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // This starts null and is filled by the first hop through ref. Despite its name, the
            // local on the next line holds that V30 setting, and the caller's dest is involved
            // only in the second hop.
            _V30CAuthUserSetting v716toV30 = null;
            _V30CAuthUserSetting v30TOv23 = V716toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref v716toV30, oAppOption);
            // dest goes by ref, so an object assigned there is left in the caller's variable as
            // well as returned.
            _V23Param.CAuthUserSetting v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30TOv23, ref dest);
            return v23;
        }

        /// <summary>
        /// Converts the user type counter in two hops with no app option. The V30 intermediate
        /// starts null and comes back through ref from the first hop.
        /// </summary>
        public static _V23Param.CTypeCounter ConvertTypeCounter(_V716Param.CTypeCounter source, ref _V23Param.CTypeCounter dest)
        {
            _V30CTypeCounter v716toV30 = null;
            _V30CTypeCounter v30TOv23 = V716toV30.UserAuth.CUser.ConvertTypeCounter(source, ref v716toV30);
            _V23Param.CTypeCounter v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30TOv23, ref dest);
            return v23;
        }

        /// <summary>
        /// The size counter follows the same path, and the caller's dest reaches only the
        /// V30-to-V23 step, by ref.
        /// </summary>
        public static _V23Param.CSizeCounter ConvertSizeCounter(_V716Param.CSizeCounter source, ref _V23Param.CSizeCounter dest)
        {
            _V30CSizeCounter v716toV30 = null;
            _V30CSizeCounter v30TOv23 = V716toV30.UserAuth.CUser.ConvertSizeCounter(source, ref v716toV30);
            _V23Param.CSizeCounter v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30TOv23, ref dest);
            return v23;
        }
    }
}
