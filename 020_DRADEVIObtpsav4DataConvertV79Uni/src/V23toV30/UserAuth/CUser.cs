/*
 * Forwards V23 to V30 conversions of user information to the v3 library converter, covering the
 * user-info collection, single users, authentication user settings and the type and size counters.
 * Each method is one pass-through call, so any validation, range handling and errors come from the
 * v3 converter. The results are V30 objects.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// Returns a V30 collection built from sourceList alone; MoveCollection is the variant that
        /// writes into an existing destination from a given start index.
        /// </summary>
        public static v3.DataObjectV30.Device.UserAuth.CUserInfoCollection CreateCollection(v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
        }

        public static int MoveCollection(v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        public static v3.DataObjectV30.Device.UserAuth.CUserInfo ConvertItem(v2.DataObjectV23.Device.UserAuth.CUserInfo source,
                                                                             v3.DataObjectV30.Device.UserAuth.CUserInfo dest)
        {
            // dest is taken by value, so only changes made to the object it refers to reach the
            // caller; a replacement object is visible only through the return value.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
        }

        // 2014/09/08
        // ユーザー認証設定を変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source,
                                                                                                         ref v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest);
        }

        // 2014/09/08
        // ユーザーカウンタを変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
                                                                                                  ref v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // These counter conversions go to the v3 CUser converter, while the same-signature
            // methods in CTrack go to the v3 CTrack converter.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
        }

        // 2014/09/08
        // サイズカウンタを変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
                                                                                                  ref v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
        }
    }
}
