/*
 * Converts Ver30 user records and their settings down to Ver20 by routing each object through the
 * Ver23 model. Each method calls the Ver30 library's V30toV23 converter and passes the result to
 * the Ver2.3 library's V23toV20 converter for the same kind of object. There are collection
 * creation, moves into an existing list, single users, auth-user settings and two counter types,
 * and none of them takes an app option.
 */
using DataObject = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV20.UserAuth
{
    /// <summary>
    /// ユーザを管理するクラスです。(ユニティ⇔ユニティ)
    /// </summary>
    public class CUser
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.UserAuth.CUserInfoCollection
            CreateCollection(DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList)
        {
            // A new Ver23 user collection is built from the source, then converted into the
            // returned Ver20 collection.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList));
        }

        public static int
            MoveCollection(
                DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList,
                ref DataObject.Device.UserAuth.CUserInfoCollection destList,
                int intStartIndex
            )
        {
            // The source is converted into a complete new Ver23 collection. Only then does the
            // V23toV20 MoveCollection place the users into destList from intStartIndex, and its
            // int result is returned unchanged.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">ユーザ情報 変換前オブジェクト</param>
        /// <param name="dest">ユーザ情報 変換後オブジェクト</param>
        /// <returns>ユーザ情報</returns>
        public static DataObject.Device.UserAuth.CUserInfo
                ConvertItem(DataObjectV30.Device.UserAuth.CUserInfo source, DataObject.Device.UserAuth.CUserInfo dest)
        {
            // An untyped null is the Ver23 destination, so the intermediate user comes only from
            // the first step's return value. dest is passed by value, so the second step can fill
            // it but cannot replace the caller's reference.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">ユーザ認証設定 変換前オブジェクト</param>
        /// <param name="dest">ユーザ認証設定 変換後オブジェクト</param>
        /// <returns>ユーザ認証設定</returns>
        public static DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting(
                DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source,
                ref DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest
            )
        {
            // This null Ver23 intermediate is the ref target of the first step, while the second
            // step consumes that step's return value.
            DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting t30toV23 = null;
            // Because dest is ref, the caller may get back a different auth-user-setting object
            // than the one passed in.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref t30toV23), ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">機能別カウンタ情報 変換前オブジェクト</param>
        /// <param name="dest">機能別カウンタ情報 変換後オブジェクト</param>
        /// <returns>機能別カウンタ情報</returns>
        public static DataObject.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(
                DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source,
                ref DataObject.Device.UserAuth.Parameter.CTypeCounter dest
            )
        {
            // The per-function counter goes through the same chain: a null Ver23 ref target, then
            // the first step's result into the V23toV20 converter.
            DataObjectV23.Device.UserAuth.Parameter.CTypeCounter t30toV23 = null;
            // dest may be filled or replaced through ref, and the V23toV20 step's return value is
            // returned.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref t30toV23), ref dest);
        }

        /// <summary>
        /// オブジェクトを変換（Ver30→Ver20）
        /// </summary>
        /// <param name="source">部数管理カウンタ情報 変換前オブジェクト</param>
        /// <param name="dest">部数管理カウンタ情報 変換後オブジェクト</param>
        /// <returns>部数管理カウンタ情報</returns>
        public static DataObject.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(
                DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source,
                ref DataObject.Device.UserAuth.Parameter.CSizeCounter dest
            )
        {
            // The size counter starts with a null Ver23 intermediate handed by ref to the
            // Ver30-to-Ver23 converter.
            DataObjectV23.Device.UserAuth.Parameter.CSizeCounter t30toV23 = null;
            // The caller's dest goes by ref into the V23toV20 step, so the variable may change,
            // and that step's result is returned directly.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref t30toV23), ref dest);
        }

        #endregion
    }
}
