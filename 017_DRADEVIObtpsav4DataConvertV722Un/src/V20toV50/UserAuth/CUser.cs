/*
 * Converts Ver.2.0 authentication user data to Ver.5.0 by nesting three stages: Ver.2.0 to
 * Ver.2.3, Ver.2.3 to Ver.3.0 and Ver.3.0 to Ver.5.0. Where a method takes the app option, it
 * passes it only to the last stage. After the chain returns, the item and user-setting methods
 * copy the Ver.2.0 IsEnableOther flag onto six Ver.5.0 function-limit flags. In those two methods,
 * the six flags therefore never keep the values the stages gave them. The counter methods are
 * plain chains with null-initialised intermediate ref locals.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using v2Model = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using v2Model_Param = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using v23Model_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using v2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using v3Model = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using v3Model_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using v3Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// 認証装置アカウント情報コレクション(Ver.5.0用)
    /// </summary>
	public class CUser
    {
        /// <summary>
        /// 任意のバージョンからVer.5.0に変換し、認証装置アカウント情報コレクションを作成します。
        /// </summary>
        /// <param name="sourceList">認証装置アカウント情報コレクション</param>
        public static CUserInfoCollection CreateCollection(v2Model.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // This path does not go through ConvertItem below, so the IsEnableOther copy made
            // there is not part of it.
            return V30toV50.UserAuth.CUser.CreateCollection(v3Conv.CUser.CreateCollection(v2Conv.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// 任意のバージョンに変換し、認証装置アカウント情報コレクションにコレクションを追加します。
        /// </summary>
        /// <param name="sourceList">認証装置アカウント情報コレクション</param>
        /// <param name="destList">認証装置アカウント情報コレクション</param>
        public static int MoveCollection(v2Model.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // Only the final stage adds into destList at intStartIndex and receives oAppOption,
            // and the int result comes from that stage.
            return V30toV50.UserAuth.CUser.MoveCollection(v3Conv.CUser.CreateCollection(v2Conv.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">認証装置アカウント情報</param>
		/// <param name="dest">認証装置アカウント情報(Ver.5.0)</param>
        public static CUserInfo ConvertItem(v2Model.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // The chain runs first so its result can be patched afterwards. ret and its
            // AuthUserSetting.FunctionLimit must be non-null for the assignments below.
            var ret = V30toV50.UserAuth.CUser.ConvertItem(v3Conv.CUser.ConvertItem(v2Conv.CUser.ConvertItem(source, null), null), dest, oAppOption);
            // Example: a Ver.2.0 user with IsEnableOther false ends with all six flags false,
            // whatever the last stage set. source is read again here, so it and its FunctionLimit
            // must be non-null.
            ret.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            return ret;
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">認証装置アカウント情報ユーザ設定</param>
        /// <param name="dest">認証装置アカウント情報ユーザ設定(Ver.5.0)</param>
        public static CAuthUserSetting ConvertAuthUserSetting(v2Model_Param.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            v23Model_Param.CAuthUserSetting sourceName = null;
            v3Model_Param.CAuthUserSetting destName = null;
            // Same patching as ConvertItem, applied at the user-setting level; only the final
            // stage receives the caller's dest by ref.
            var ret = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v3Conv.CUser.ConvertAuthUserSetting(v2Conv.CUser.ConvertAuthUserSetting(source, ref sourceName), ref destName), ref dest, oAppOption);
            // These six assignments mirror those in ConvertItem. A flag added in one place needs
            // the same line in the other to keep both paths consistent.
            ret.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;        
            ret.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return ret;
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">アカウントトラック下限管理枚数確認設定</param>
        /// <param name="dest">アカウントトラック下限管理枚数確認設定(Ver.5.0)</param>
        public static CTypeCounter ConvertTypeCounter(v2Model_Param.CTypeCounter source, ref CTypeCounter dest)
        {
            v23Model_Param.CTypeCounter sourceName = null;
            v3Model_Param.CTypeCounter destName = null;
            // Type counters get no IsEnableOther patching and pass straight through the three
            // stages.
            return V30toV50.UserAuth.CUser.ConvertTypeCounter(v3Conv.CUser.ConvertTypeCounter(v2Conv.CUser.ConvertTypeCounter(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">アカウントトラック下限管理枚数確認設定</param>
        /// <param name="dest">アカウントトラック下限管理枚数確認設定(Ver.5.0)</param>
        public static CSizeCounter ConvertSizeCounter(v2Model_Param.CSizeCounter source, ref CSizeCounter dest)
        {
            v23Model_Param.CSizeCounter sourceName = null;
            v3Model_Param.CSizeCounter destName = null;
            // Size counters are likewise an unmodified chain, and the Ver.2.3 and Ver.3.0 locals
            // are discarded afterwards.
            return V30toV50.UserAuth.CUser.ConvertSizeCounter(v3Conv.CUser.ConvertSizeCounter(v2Conv.CUser.ConvertSizeCounter(source, ref sourceName), ref destName), ref dest);
        }
    }
}
