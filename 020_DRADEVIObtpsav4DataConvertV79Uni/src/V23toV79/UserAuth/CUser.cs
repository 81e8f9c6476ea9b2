/*
 * Converts V23 user-authentication data into V79 objects through a V30 intermediate: user-info
 * collections, single users, auth user settings, and type and size counters. Every method calls
 * the V23-to-V30 converter, then the V30-to-V79 converter, and returns the latter's result. The
 * CAppOption reaches only the second step, and only for collections, single users and auth user
 * settings. The counter conversions take no option.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The first step takes no app option, so any option-dependent handling can happen only
            // in the V30-to-V79 CreateCollection.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection tmpList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.CreateCollection(tmpList30, oAppOption);

        }

        /// <summary>
        /// リスト移動
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <param name="destList">移動先のリスト</param>
        /// <param name="intStartIndex">移動を開始するターゲット番号</param>
        /// <returns>移動完了数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The whole source is turned into a V30 collection before moving. intStartIndex and
            // oAppOption go only to the V30-to-V79 MoveCollection, whose moved-item count is
            // returned unchanged.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection tmpList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.MoveCollection(tmpList30, ref destList, intStartIndex, oAppOption);

        }

        /// <summary>
        /// ユーザー認証データ
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source3 = null;
			// source3 is null, so the V23-to-V30 step receives no existing object, and its
			// returned V30 user is what the final step converts.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, source3);
			// dest is passed by value, so the caller's variable keeps pointing at the same object;
			// the V79 user returned here is the result.
			return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertItem(source2, dest, oAppOption);
        }

        /// <summary>
        /// ユーザー認証設定
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source2 = null;
            // The returned V30 setting overwrites source2, so that value, not any write through
            // the ref, feeds the final step.
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref source2);

            // dest is forwarded by ref, letting the V30-to-V79 step assign the caller's variable.
            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertAuthUserSetting(source2, ref dest, oAppOption);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
          ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source2 = null;
            // Counters use the same null-start, ref-then-return pattern but without the app
            // option.
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref source2);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertTypeCounter(source2, ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source2 = null;
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref source2);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertSizeCounter(source2, ref dest);
        }
    }
}
