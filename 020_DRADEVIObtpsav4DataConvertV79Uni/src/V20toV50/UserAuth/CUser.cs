//DataObject参照
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;

//Plugin参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

//共通処理参照
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30 ;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.UserAuth
{
    #region クラス
    /// <summary>
    ///認証ユーザ情報コンバート処理
    /// </summary>
    public class CUser
    {

        #region パブリックメソッド

        /// <summary>
        /// 認証ユーザ情報コレクションのコンバート処理
        /// </summary>
        /// <param name="sourceList">コレクション（コンバート元）</param>
        /// <param name="oAppOption">Appオプション情報</param>
        /// <returns>コレクション（コンバート済み）</returns>
        public static CUserInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The v2 user collection is converted to V23, then V30, and then V50 by each stage's
            // CreateCollection. Only the last stage takes oAppOption; the first two stages have no
            // such parameter.
            return V30toV50.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// 認証ユーザ情報コレクションの移動処理
        /// </summary>
        /// <param name="sourceList">コレクション（移動元）</param>
        /// <param name="destList">コレクション（移動済み）IN/OUT引数</param>
        /// <param name="intStartIndex">移動開始位置</param>
        /// <param name="oAppOption">Appオプション情報</param>
        /// <returns>移動完了件数</returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The first two stages build V23 and then V30 user collections. The V30 collection,
            // destList by ref, intStartIndex and oAppOption are then handed to the V30 to V50
            // MoveCollection, whose returned count is passed back unchanged.
            return V30toV50.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// 認証ユーザ情報アイテムのコンバート処理
        /// </summary>
        /// <param name="source">アイテム（コンバート元）</param>
        /// <param name="dest">アイテム（コンバート済み）IN/OUT引数</param>
        /// <param name="oAppOption">Appオプション情報</param>
        /// <returns>アイテム（コンバート済み）</returns>
        public static CUserInfo ConvertItem(v2.DataObject.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // The first two stages receive null destinations. The final stage gets the caller's
            // dest and oAppOption, and its result becomes tmp, which is then adjusted below.
            CUserInfo tmp = V30toV50.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);
            // The v2 data has a single IsEnableOther flag for the user's function limits, and it
            // is copied into six separate V50 flags. For example, IsEnableOther false turns manual
            // address input, scan to USB, mobile print, web browser, USB read and auth device all
            // off. These assignments run after the chain, so they override whatever the stages put
            // into these fields.
            tmp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            tmp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            tmp.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            tmp.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            tmp.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            tmp.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            // The object returned is the one produced by the final stage, now carrying the six
            // flags taken from the v2 source.
            return tmp;
        }

        /// <summary>
        /// 認証ユーザ情報認証ユーザ設定のコンバート処理
        /// </summary>
        /// <param name="source">認証ユーザ設定（コンバート元）</param>
        /// <param name="dest">認証ユーザ設定（コンバート済み）IN/OUT引数</param>
        /// <param name="oAppOption">Appオプション情報</param>
        /// <returns>認証ユーザ設定（コンバート済み）</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // The working objects start as null and are only the ref targets of the first two
            // AuthUserSetting stages.
            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting wkDataV23 = null;
            // The caller's dest and oAppOption are used only by the V30 to V50 stage.
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            CAuthUserSetting tmp = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref wkDataV23)
                , ref wkDataV30), ref dest, oAppOption);

            // As in ConvertItem, the single v2 IsEnableOther flag is read straight from the
            // original source, not from an intermediate, and set on all six V50 flags. Because
            // this happens after the chain, it takes precedence over any value the stages
            // assigned.
            tmp.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            tmp.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            tmp.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            tmp.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            tmp.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            tmp.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            // The returned settings object is the final stage's result with those six flags
            // overwritten.
            return tmp;
        }

        /// <summary>
        /// 認証ユーザ情報タイプカウンター情報のコンバート処理
        /// </summary>
        /// <param name="source">タイプカウンター情報（コンバート元）</param>
        /// <param name="dest">タイプカウンター情報（コンバート済み）IN/OUT引数</param>
        /// <returns>タイプカウンター情報（コンバート済み）</returns>
        public static CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // The type counter conversion nests the three user stages, with a null V23 working
            // object for the first stage.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter wkDataV23 = null;
            // The V30 working object serves the middle stage, and the caller's dest goes by ref
            // only to the V30 to V50 stage.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.UserAuth.CUser.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// 認証ユーザ情報サイズ別カウンター情報のコンバート処理
        /// </summary>
        /// <param name="source">サイズ別カウンター情報（コンバート元）</param>
        /// <param name="dest">サイズ別カウンター情報（コンバート済み）IN/OUT引数</param>
        /// <returns>サイズ別カウンター情報（コンバート済み）</returns>
        public static CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // The size counter conversion follows the same three-stage pattern, starting with a
            // null V23 working object.
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter wkDataV23 = null;
            // The V30 working object is used only by the V23 to V30 stage, and the last stage's
            // result is returned.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.UserAuth.CUser.ConvertSizeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        #endregion
    }
    #endregion

}
