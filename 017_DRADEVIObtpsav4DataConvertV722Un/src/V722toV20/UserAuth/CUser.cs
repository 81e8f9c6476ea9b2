/*
 * Converts user information lists and entries, user authentication settings, and type and size
 * counters from V7.22 to V2.0 by chaining the V7.22-to-V3.0, V3.0-to-V2.3 and V2.3-to-V2.0
 * converters. The application option reaches only the first stage, and only in the list, item and
 * user setting conversions; the counter conversions do not take it. MoveCollection converts the
 * whole list to V2.3 and leaves the start-index step to the last stage.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.UserAuth
{
    public class CUser
    {
        #region データ変換

        /// <summary>
        /// ユーザ情報リストの作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>ユーザ認証リスト</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
         CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection sourceList,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption is used by the V7.22-to-V3.0 list step only; the V3.0 and V2.3 list steps
            // get just the converted collection.
            return V23toV20.UserAuth.CUser.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V722toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
          
        }

        /// <summary>
        /// 指定された開始位置からユーザ情報リストを取得
        /// </summary>
        /// <param name="sourceList">移動元ユーザ認証リスト</param>
        /// <param name="destList">移動先ユーザ認証リスト</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>取得件数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfoCollection sourceList,
           ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection destList,
           int intStartIndex,
           DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // intStartIndex is applied by the final move step to the converted V2.3 list, not to
            // sourceList directly, and destList is handed through by ref so that step can fill or
            // replace it; the return value is the count that step reports.
            return V23toV20.UserAuth.CUser.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V722toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザ情報を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
         ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // dest is by value and the first two stages get null as their target, so a new object
            // cannot come back through dest; the converted user is the return value.
            return V23toV20.UserAuth.CUser.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V722toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }

        /// <summary>
        /// ユーザ認証設定を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting source,
             ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            // v30 and v23 are local targets; oAppOption goes only to the first stage and dest only
            // to the last.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v30 = null;
            return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V722toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref v30, oAppOption), ref v23), ref dest);
        }

        /// <summary>
        /// カウンタ履歴を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
              ConvertTypeCounter(
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Counter conversions take no application option; the intermediates are local and dest
            // is passed by ref only to the final step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;
            return V23toV20.UserAuth.CUser.ConvertTypeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V722toV30.UserAuth.CUser.ConvertTypeCounter(source, ref v30), ref v23), ref dest);
        }

        /// <summary>
        /// サイズカウンタ履歴を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
              ConvertSizeCounter(
              DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Size counters follow the same three stages, with dest passed by ref only to the
            // V2.3-to-V2.0 step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;
            return V23toV20.UserAuth.CUser.ConvertSizeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V722toV30.UserAuth.CUser.ConvertSizeCounter(source, ref v30), ref v23), ref dest);
        }
        #endregion
    }
}
