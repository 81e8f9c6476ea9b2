/*
 * Downgrades user information from Ver3.0 to Ver2.0: user collections, single users, auth user
 * settings, and type and size counters. Every method chains the V30toV23 converter into the
 * V23toV20 converter of the same name and returns the Ver2.0 result. Unlike the Ver2.3-to-Ver7.16
 * user path, no app option is taken or passed along. The caller's dest or destList reaches only
 * the second stage.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV20.UserAuth
{
    public class CUser
    {
        /// <summary>
        /// ユーザー情報コレクションの作成
        /// </summary>
        /// <param name="sourceList">ユーザー情報コレクション</param>
        /// <returns>ユーザー情報</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList)
        {
            // The whole Ver3.0 user list becomes a Ver2.3 collection first, and the returned
            // Ver2.0 collection is created from that.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList));
        }

        /// <summary>
        /// ユーザー情報コレクションのコピー
        /// </summary>
        /// <param name="sourceList">[IN]コレクション</param>
        /// <param name="destList">[OUT]コレクション</param>
        /// <param name="intStartIndex">[IN]コピー先の開始インデックス</param>
        /// <returns>コピーした件数</returns>
        static public int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
        {
            // The source is converted in full before the final MoveCollection places elements into
            // destList from intStartIndex on. The count it reports is returned unchanged.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザー情報アイテムの作成
        /// </summary>
        /// <param name="source">ユーザー情報(Ver3.0)</param>
        /// <param name="dest">[OUT]ユーザー情報</param>
        /// <returns>ユーザー情報</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest)
        {
            // Null, not the caller's dest, goes to the Ver3.0-to-Ver2.3 step. Since dest is not
            // ref, a replacement made by the last stage reaches the caller only as the return
            // value.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// アカウントトラック用追跡情報クラスのコンバート
        /// </summary>
        /// <param name="source">アカウントトラック用追跡情報クラス(Ver3.0)</param>
        /// <param name="dest">[OUT]ユーザー認証クラス</param>
        /// <returns>ユーザー認証クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {
            // The intermediate auth user setting lands in a null Ver2.3 local taken by ref. The
            // caller's Ver2.0 dest is passed by ref only to the V23toV20 stage, which may assign
            // it.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref _dest), ref dest);
        }

        /// <summary>
        /// 種別回数クラスのコンバート
        /// </summary>
        /// <param name="source">種別回数クラス(Ver3.0)</param>
        /// <param name="dest">[OUT]アカウントトラック用追跡情報クラス</param>
        /// <returns>アカウントトラック用追跡情報クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters use the same order: Ver3.0 to Ver2.3 into a null local, then Ver2.3 to
            // Ver2.0 into the caller's dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref _dest), ref dest);
        }

        /// <summary>
        /// サイズ回数クラスのコンバート
        /// </summary>
        /// <param name="source">サイズ回数クラス(Ver3.0)</param>
        /// <param name="dest">[OUT]アカウントトラック用追跡情報クラス</param>
        /// <returns>アカウントトラック用追跡情報クラス</returns>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters likewise pass through a null Ver2.3 local, and the V23toV20 stage's
            // result is returned.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref _dest), ref dest);
        }
    }
}
